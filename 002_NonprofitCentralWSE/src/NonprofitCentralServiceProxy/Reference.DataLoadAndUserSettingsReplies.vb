' Holds the replies a web service client gets back for data list loads, dashboard data, business
' process launches, ad hoc query processing, page history, window settings and smart query
' instances. The classes have no logic: each property reads or writes one private field, and
' XmlSerializer moves data in and out through these properties. Replies nest other types: a data
' list or dashboard list holds result rows, a history reply holds history items, and a smart query
' instance holds its ID set info and its smart query, which holds an output definition. The
' attributes decide the XML shape. XmlAttribute members become XML attributes, XmlArrayItem sets
' the element name of each array item, and DefaultValue makes the serializer leave out any member
' equal to that default, so an omitted member reads back as whatever its field starts with. Every
' class but the last uses one XML namespace, and the last uses another.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DataListLoadReply
        
        ''' <summary>
        ''' With Nothing here, no Rows element is written at all. An empty array writes an empty
        ''' Rows element, so the two cases stay distinct on the wire.
        ''' </summary>
        Private rowsField() As DataListResultRow
        
        ''' <summary>
        ''' Written as a child element. When Nothing it is left out, and a reader gets Nothing back.
        ''' </summary>
        Private metaDataField As DataListLoadMetaData
        
        ''' <summary>
        ''' Starts false to match DefaultValue(false). False is therefore never written, and a reply
        ''' without this element reads back false. It is a child element, unlike the counts below,
        ''' which are attributes.
        ''' </summary>
        Private hadInvalidFiltersField As Boolean = false
        
        ''' <summary>
        ''' Holds a raw DOM node, so the serializer carries its XML as it stands instead of mapping
        ''' it onto typed members. Reading it needs System.Xml calls, not property access.
        ''' </summary>
        Private xmlResultsField As System.Xml.XmlElement
        
        ''' <summary>
        ''' All three counts start at 0 to match DefaultValue(0), so a zero count is left out and
        ''' reads back as 0. The class never checks them against each other or against the length of
        ''' Rows.
        ''' </summary>
        Private totalAvailableRowsField As Integer = 0
        
        Private totalRowsRequestedField As Integer = 0
        
        Private totalRowsInReplyField As Integer = 0
        
        ''' <summary>
        ''' Has no DefaultValue, so only Nothing leaves the attribute out. An empty string writes an
        ''' empty attribute and reads back as "", not as Nothing.
        ''' </summary>
        Private moreRowsRangeKeyField As String
        
        ''' <summary>
        ''' Starts false to match its default, so it appears only as HadMoreRows="true". No code
        ''' here ties it to MoreRowsRangeKey.
        ''' </summary>
        Private hadMoreRowsField As Boolean = false
        
        ''' <summary>
        ''' Each row becomes an r element inside Rows. Because IsNullable is false, a Nothing entry
        ''' in the array is skipped rather than written as a nil element, so a round trip can return
        ''' fewer rows than were set.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As DataListResultRow()
            Get
                ' Returns the stored array itself, so a caller who changes its elements changes
                ' this reply's rows too.
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        Public Property MetaData() As DataListLoadMetaData
            Get
                Return Me.metaDataField
            End Get
            Set
                Me.metaDataField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HadInvalidFilters() As Boolean
            Get
                Return Me.hadInvalidFiltersField
            End Get
            Set
                Me.hadInvalidFiltersField = value
            End Set
        End Property
        
        Public Property XmlResults() As System.Xml.XmlElement
            Get
                Return Me.xmlResultsField
            End Get
            Set
                Me.xmlResultsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: with TotalAvailableRows = 1200, TotalRowsRequested = 500 and TotalRowsInReply =
        ''' 0, only TotalAvailableRows="1200" and TotalRowsRequested="500" are written. The zero
        ''' count is dropped and reads back as its starting 0.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(0), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TotalAvailableRows() As Integer
            Get
                Return Me.totalAvailableRowsField
            End Get
            Set
                Me.totalAvailableRowsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TotalRowsRequested() As Integer
            Get
                Return Me.totalRowsRequestedField
            End Get
            Set
                Me.totalRowsRequestedField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TotalRowsInReply() As Integer
            Get
                Return Me.totalRowsInReplyField
            End Get
            Set
                Me.totalRowsInReplyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property MoreRowsRangeKey() As String
            Get
                Return Me.moreRowsRangeKeyField
            End Get
            Set
                Me.moreRowsRangeKeyField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HadMoreRows() As Boolean
            Get
                Return Me.hadMoreRowsField
            End Get
            Set
                Me.hadMoreRowsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DataListResultRow
        
        ''' <summary>
        ''' Each string becomes a v element inside Values. The row stores no names for its values,
        ''' only their order in the array.
        ''' </summary>
        Private valuesField() As String
        
        ''' <summary>
        ''' An optional child element of the row, left out when Nothing. Rows in Values and this
        ''' item travel together in one r element.
        ''' </summary>
        Private dataFormItemField As DataFormItem
        
        <System.Xml.Serialization.XmlArrayItemAttribute("v")>  _
        Public Property Values() As String()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
        
        Public Property DataFormItem() As DataFormItem
            Get
                Return Me.dataFormItemField
            End Get
            Set
                Me.dataFormItemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DashboardListData
        
        ''' <summary>
        ''' Has no DefaultValue, so an empty string is written as an empty element, while Nothing
        ''' leaves the element out.
        ''' </summary>
        Private variableNameField As String
        
        Private rowsField() As DataListResultRow
        
        Public Property VariableName() As String
            Get
                Return Me.variableNameField
            End Get
            Set
                Me.variableNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same r item name and row type as DataListLoadReply.Rows, so rows in a dashboard
        ''' list and rows in a data list reply have the same XML shape.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As DataListResultRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DashboardGetDataReply
        
        Private listDataField() As DashboardListData
        
        ''' <summary>
        ''' Each list becomes a data element inside ListData. Nothing entries are skipped, as in the
        ''' Rows arrays.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("data", IsNullable:=false)>  _
        Public Property ListData() As DashboardListData()
            Get
                Return Me.listDataField
            End Get
            Set
                Me.listDataField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DashboardParameter
        
        ''' <summary>
        ''' A pair of plain string child elements. Each is left out when Nothing and written when
        ''' empty.
        ''' </summary>
        Private parameterKeyField As String
        
        Private valueField As String
        
        Public Property ParameterKey() As String
            Get
                Return Me.parameterKeyField
            End Get
            Set
                Me.parameterKeyField = value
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class BusinessProcessLaunchReply
        
        Private businessProcessNameField As String
        
        ''' <summary>
        ''' Guid is a value type with no DefaultValue here, so this element is always written, even
        ''' when it was never assigned.
        ''' </summary>
        Private businessProcessStatusIDField As System.Guid
        
        ''' <summary>
        ''' An optional child element, left out when Nothing.
        ''' </summary>
        Private outputDataField As DataFormItem
        
        ''' <summary>
        ''' Both counters start at 0 to match DefaultValue(0). A counter is written as an attribute
        ''' only when it is nonzero.
        ''' </summary>
        Private numberOfExceptionsField As Integer = 0
        
        Private numberSuccessfullyProcessedField As Integer = 0
        
        Public Property BusinessProcessName() As String
            Get
                Return Me.businessProcessNameField
            End Get
            Set
                Me.businessProcessNameField = value
            End Set
        End Property
        
        Public Property BusinessProcessStatusID() As System.Guid
            Get
                Return Me.businessProcessStatusIDField
            End Get
            Set
                Me.businessProcessStatusIDField = value
            End Set
        End Property
        
        Public Property OutputData() As DataFormItem
            Get
                Return Me.outputDataField
            End Get
            Set
                Me.outputDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: 3 exceptions and 0 successes serialize as NumberOfExceptions="3" alone. Reading
        ''' that back sets NumberSuccessfullyProcessed to its starting 0. The class does not relate
        ''' the two counts to each other.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(0), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property NumberOfExceptions() As Integer
            Get
                Return Me.numberOfExceptionsField
            End Get
            Set
                Me.numberOfExceptionsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property NumberSuccessfullyProcessed() As Integer
            Get
                Return Me.numberSuccessfullyProcessedField
            End Get
            Set
                Me.numberSuccessfullyProcessedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class AdHocQueryProcessReply
        
        ''' <summary>
        ''' Kept as plain text in a child element. Nothing in this class reads, checks or runs it.
        ''' </summary>
        Private sqlField As String
        
        ''' <summary>
        ''' Child element of a type declared elsewhere in the proxy, left out when Nothing.
        ''' </summary>
        Private outputField As ListOutput
        
        Private recordTypeIDField As System.Guid
        
        Public Property Sql() As String
            Get
                Return Me.sqlField
            End Get
            Set
                Me.sqlField = value
            End Set
        End Property
        
        Public Property Output() As ListOutput
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute on every serialization, because a Guid cannot be Nothing and no
        ''' default is declared.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property RecordTypeID() As System.Guid
            Get
                Return Me.recordTypeIDField
            End Get
            Set
                Me.recordTypeIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserPageHistoryUpdateReply
        
        Private historyField() As UserPageHistoryItem
        
        ''' <summary>
        ''' Items are f elements of UserPageHistoryItem, the same name and type that
        ''' UserPageHistoryGetReply uses, so both replies carry the same history shape.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f", IsNullable:=false)>  _
        Public Property History() As UserPageHistoryItem()
            Get
                Return Me.historyField
            End Get
            Set
                Me.historyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserPageHistoryItem
        
        ''' <summary>
        ''' Name and ImageKey are attributes with no default. Nothing omits them, while an empty
        ''' string writes an empty attribute.
        ''' </summary>
        Private nameField As String
        
        Private imageKeyField As String
        
        ''' <summary>
        ''' Starts as "" to match DefaultValue(""), so both "" and Nothing are left out, and either
        ''' one reads back as "".
        ''' </summary>
        Private contextRecordIDField As String = ""
        
        ''' <summary>
        ''' Date is a value type with no DefaultValue here, so DateAdded is always written as an
        ''' attribute.
        ''' </summary>
        Private dateAddedField As Date
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(""), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set
                Me.dateAddedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserPageHistoryGetReply
        
        Private historyField() As UserPageHistoryItem
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f", IsNullable:=false)>  _
        Public Property History() As UserPageHistoryItem()
            Get
                Return Me.historyField
            End Get
            Set
                Me.historyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class MultiPageHistory
        
        ''' <summary>
        ''' Written as a child element on every serialization, because it is a Guid with no default.
        ''' </summary>
        Private pageIDField As System.Guid
        
        Private historyField() As UserPageHistoryItem
        
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Items here are h elements of UserPageHistoryItem, while the single-page replies use f
        ''' for the same item type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("h", IsNullable:=false)>  _
        Public Property History() As UserPageHistoryItem()
            Get
                Return Me.historyField
            End Get
            Set
                Me.historyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserMultiPageHistoryGetReply
        
        Private historyField() As MultiPageHistory
        
        ''' <summary>
        ''' Here h items are MultiPageHistory objects, each holding its own h items of
        ''' UserPageHistoryItem. The same element name means a different type at each nesting level,
        ''' told apart only by position.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("h", IsNullable:=false)>  _
        Public Property History() As MultiPageHistory()
            Get
                Return Me.historyField
            End Get
            Set
                Me.historyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserHomePageSaveReply
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class UserFavoritesSaveReply
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class ShellSettingsSaveReply
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class BatchSettingsSaveReply
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class BatchSettingsGetReply
        
        ''' <summary>
        ''' A nested child element, left out when Nothing, in which case a reader gets Nothing
        ''' rather than a BatchSettings with its starting values.
        ''' </summary>
        Private settingsField As BatchSettings
        
        Public Property Settings() As BatchSettings
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class BatchSettings
        
        ''' <summary>
        ''' Both panel flags start true to match DefaultValue(true). They are written only when set
        ''' to false, and an absent attribute reads back true.
        ''' </summary>
        Private showContextWindowField As Boolean = true
        
        Private showSummaryPanelField As Boolean = true
        
        ''' <summary>
        ''' Starts false to match its default, so it appears only as Maximized="true".
        ''' </summary>
        Private maximizedField As Boolean = false
        
        ''' <summary>
        ''' Width and Height have no DefaultValue, so they are always written, even when 0. Nothing
        ''' here limits their range, so negative values pass through.
        ''' </summary>
        Private widthField As Integer
        
        Private heightField As Integer
        
        <System.ComponentModel.DefaultValueAttribute(true), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ShowContextWindow() As Boolean
            Get
                Return Me.showContextWindowField
            End Get
            Set
                Me.showContextWindowField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(true),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ShowSummaryPanel() As Boolean
            Get
                Return Me.showSummaryPanelField
            End Get
            Set
                Me.showSummaryPanelField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false), _
         System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Maximized() As Boolean
            Get
                Return Me.maximizedField
            End Get
            Set
                Me.maximizedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: a new BatchSettings with nothing assigned serializes as Width="0" Height="0"
        ''' alone. The three flags match their defaults and are dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Width() As Integer
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQueryRefreshStaticIDSetReply
        
        ''' <summary>
        ''' The only member of this reply, an attribute written every time, since a Guid has no
        ''' Nothing and no default is declared.
        ''' </summary>
        Private iDSetRegisterIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDSetRegisterID() As System.Guid
            Get
                Return Me.iDSetRegisterIDField
            End Get
            Set
                Me.iDSetRegisterIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQueryInstanceSaveReply
        
        ''' <summary>
        ''' These Guid attributes have no DefaultValue, so each is written on every serialization
        ''' whether assigned or not.
        ''' </summary>
        Private smartQueryInstanceIDField As System.Guid
        
        Private addedByIDField As System.Guid
        
        ''' <summary>
        ''' Here an empty string matches DefaultValue("") and is left out, as is Nothing. Both read
        ''' back as the field's starting value, which is "".
        ''' </summary>
        Private addedByUserNameField As String = ""
        
        Private changedByIDField As System.Guid
        
        ''' <summary>
        ''' Starts as "" to match its DefaultValue(""), like AddedByUserName, so "" and Nothing both
        ''' read back as "".
        ''' </summary>
        Private changedByUserNameField As String = ""
        
        ''' <summary>
        ''' Both dates start at Date's zero value, which is the same instant as the DefaultValue
        ''' "0001-01-01T00:00:00". A date never assigned is left out and an absent attribute reads
        ''' back unchanged.
        ''' </summary>
        Private dateAddedField As Date
        
        Private dateChangedField As Date
        
        ''' <summary>
        ''' Declares DefaultValue("") but starts as Nothing. An empty Owner and a Nothing Owner are
        ''' both left out, and either one reads back as Nothing.
        ''' </summary>
        Private ownerField As String
        
        Private ownerIDField As System.Guid
        
        ''' <summary>
        ''' Starts true to match DefaultValue(true), so the attribute appears only as
        ''' OthersCanModify="false".
        ''' </summary>
        Private othersCanModifyField As Boolean = true
        
        ''' <summary>
        ''' Same attribute name and type as in SmartQueryRefreshStaticIDSetReply, and likewise
        ''' always written.
        ''' </summary>
        Private iDSetRegisterIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SmartQueryInstanceID() As System.Guid
            Get
                Return Me.smartQueryInstanceIDField
            End Get
            Set
                Me.smartQueryInstanceIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property AddedByID() As System.Guid
            Get
                Return Me.addedByIDField
            End Get
            Set
                Me.addedByIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property AddedByUserName() As String
            Get
                Return Me.addedByUserNameField
            End Get
            Set
                Me.addedByUserNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ChangedByID() As System.Guid
            Get
                Return Me.changedByIDField
            End Get
            Set
                Me.changedByIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ChangedByUserName() As String
            Get
                Return Me.changedByUserNameField
            End Get
            Set
                Me.changedByUserNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set
                Me.dateAddedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateChanged() As Date
            Get
                Return Me.dateChangedField
            End Get
            Set
                Me.dateChangedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Owner() As String
            Get
                Return Me.ownerField
            End Get
            Set
                Me.ownerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OwnerID() As System.Guid
            Get
                Return Me.ownerIDField
            End Get
            Set
                Me.ownerIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property OthersCanModify() As Boolean
            Get
                Return Me.othersCanModifyField
            End Get
            Set
                Me.othersCanModifyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDSetRegisterID() As System.Guid
            Get
                Return Me.iDSetRegisterIDField
            End Get
            Set
                Me.iDSetRegisterIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQueryInstanceIDSetInfo
        
        ''' <summary>
        ''' The three ID set members are child elements, not attributes like most flags in this
        ''' file. Each is dropped when it equals its default.
        ''' </summary>
        Private isStaticField As Boolean = false
        
        ''' <summary>
        ''' Starts at -1 to match DefaultValue(-1), so -1 is never written and a missing element
        ''' reads back as -1.
        ''' </summary>
        Private numRowsField As Integer = -1
        
        Private useInAdHocQueryDesignerField As Boolean = false
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsStatic() As Boolean
            Get
                Return Me.isStaticField
            End Get
            Set
                Me.isStaticField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: NumRows = -1 writes nothing for this member, while NumRows = 0 writes a NumRows
        ''' element holding 0. The two values read back differently.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property NumRows() As Integer
            Get
                Return Me.numRowsField
            End Get
            Set
                Me.numRowsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseInAdHocQueryDesigner() As Boolean
            Get
                Return Me.useInAdHocQueryDesignerField
            End Get
            Set
                Me.useInAdHocQueryDesignerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQueryInstance
        
        Private filterField As DataFormItem
        
        ''' <summary>
        ''' A nested element, left out when Nothing. A reader then gets Nothing, not a
        ''' SmartQueryInstanceIDSetInfo whose NumRows is -1.
        ''' </summary>
        Private iDSetInfoField As SmartQueryInstanceIDSetInfo
        
        ''' <summary>
        ''' A nested SmartQuery element, left out when Nothing. Its own members follow the defaults
        ''' declared on that class.
        ''' </summary>
        Private smartQueryField As SmartQuery
        
        Private idField As System.Guid
        
        Private nameField As String
        
        ''' <summary>
        ''' Declares DefaultValue("") but starts as Nothing, like Owner. An empty Description is
        ''' dropped and reads back as Nothing.
        ''' </summary>
        Private descriptionField As String
        
        Private addedByIDField As System.Guid
        
        ''' <summary>
        ''' The user name, date, owner and modify members repeat those of
        ''' SmartQueryInstanceSaveReply with the same starting values and defaults, so they
        ''' round-trip the same way.
        ''' </summary>
        Private addedByUserNameField As String = ""
        
        Private changedByIDField As System.Guid
        
        Private changedByUserNameField As String = ""
        
        Private dateAddedField As Date
        
        Private dateChangedField As Date
        
        ''' <summary>
        ''' CategoryID and DefaultDataFormID are Guid attributes with no default, so both are
        ''' written even when never assigned.
        ''' </summary>
        Private categoryIDField As System.Guid
        
        Private defaultDataFormIDField As System.Guid
        
        Private ownerField As String
        
        Private ownerIDField As System.Guid
        
        ''' <summary>
        ''' Starts true to match DefaultValue(true), so it is written only when false.
        ''' </summary>
        Private othersCanModifyField As Boolean = true
        
        Public Property Filter() As DataFormItem
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        Public Property IDSetInfo() As SmartQueryInstanceIDSetInfo
            Get
                Return Me.iDSetInfoField
            End Get
            Set
                Me.iDSetInfoField = value
            End Set
        End Property
        
        Public Property SmartQuery() As SmartQuery
            Get
                Return Me.smartQueryField
            End Get
            Set
                Me.smartQueryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property AddedByID() As System.Guid
            Get
                Return Me.addedByIDField
            End Get
            Set
                Me.addedByIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property AddedByUserName() As String
            Get
                Return Me.addedByUserNameField
            End Get
            Set
                Me.addedByUserNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ChangedByID() As System.Guid
            Get
                Return Me.changedByIDField
            End Get
            Set
                Me.changedByIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ChangedByUserName() As String
            Get
                Return Me.changedByUserNameField
            End Get
            Set
                Me.changedByUserNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set
                Me.dateAddedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateChanged() As Date
            Get
                Return Me.dateChangedField
            End Get
            Set
                Me.dateChangedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CategoryID() As System.Guid
            Get
                Return Me.categoryIDField
            End Get
            Set
                Me.categoryIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property DefaultDataFormID() As System.Guid
            Get
                Return Me.defaultDataFormIDField
            End Get
            Set
                Me.defaultDataFormIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Owner() As String
            Get
                Return Me.ownerField
            End Get
            Set
                Me.ownerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OwnerID() As System.Guid
            Get
                Return Me.ownerIDField
            End Get
            Set
                Me.ownerIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property OthersCanModify() As Boolean
            Get
                Return Me.othersCanModifyField
            End Get
            Set
                Me.othersCanModifyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQuery
        
        ''' <summary>
        ''' SmartQueryOutput lives in a different XML namespace, so the members inside this element
        ''' are read and written in that namespace, not the one the rest of SmartQuery uses.
        ''' </summary>
        Private outputDefinitionField As SmartQueryOutput
        
        ''' <summary>
        ''' A child element of a type declared elsewhere, left out when Nothing.
        ''' </summary>
        Private formDefinitionField As SmartQueryFormDefinition
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' Name, RecordType, TvfName and TvfParameterList all start as "" to match
        ''' DefaultValue(""). Each is left out when empty or Nothing, and reads back as "".
        ''' </summary>
        Private nameField As String = ""
        
        Private recordTypeField As String = ""
        
        ''' <summary>
        ''' Always written as an attribute, because the Guid has no Nothing and no default.
        ''' </summary>
        Private recordTypeIDField As System.Guid
        
        Private tvfNameField As String = ""
        
        Private tvfParameterListField As String = ""
        
        ''' <summary>
        ''' Unlike the string attributes above, this one starts as Nothing with no default. An empty
        ''' string is written as an empty attribute, while Nothing leaves it out.
        ''' </summary>
        Private primaryKeyFieldField As String
        
        Public Property OutputDefinition() As SmartQueryOutput
            Get
                Return Me.outputDefinitionField
            End Get
            Set
                Me.outputDefinitionField = value
            End Set
        End Property
        
        Public Property FormDefinition() As SmartQueryFormDefinition
            Get
                Return Me.formDefinitionField
            End Get
            Set
                Me.formDefinitionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property RecordTypeID() As System.Guid
            Get
                Return Me.recordTypeIDField
            End Get
            Set
                Me.recordTypeIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property TvfName() As String
            Get
                Return Me.tvfNameField
            End Get
            Set
                Me.tvfNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property TvfParameterList() As String
            Get
                Return Me.tvfParameterListField
            End Get
            Set
                Me.tvfParameterListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PrimaryKeyField() As String
            Get
                Return Me.primaryKeyFieldField
            End Get
            Set
                Me.primaryKeyFieldField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartquery")>  _
    Partial Public Class SmartQueryOutput
        
        Private outputFieldsField() As SmartQueryOutputField
        
        ''' <summary>
        ''' Each field becomes an OutputField element inside OutputFields, in the smart query
        ''' namespace. Nothing entries are skipped, so the read-back array can be shorter than the
        ''' one set.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("OutputField", IsNullable:=false)>  _
        Public Property OutputFields() As SmartQueryOutputField()
            Get
                Return Me.outputFieldsField
            End Get
            Set
                Me.outputFieldsField = value
            End Set
        End Property
    End Class
    
End Namespace
