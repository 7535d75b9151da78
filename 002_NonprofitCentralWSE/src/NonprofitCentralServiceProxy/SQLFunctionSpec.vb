' Describes a SQL function for the catalog, serialized in the bb_appfx_sqlfunction namespace on
' top of the CatalogBase members. The function's create script is a text element. Four setting
' objects control what else is generated around it. The database function name and a service-role
' permission switch are attributes.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_sqlfunction")>  _
    Public Class SQLFunctionSpec
        Inherits CatalogBase
        
        Private createFunctionSQLField As String
        
        Private generateToFromXMLFunctionField As GenerateToFromXMLFunctionSetting
        
        Private createChildCollectionFunctionField As CreateChildCollectionFunctionSetting
        
        Private createSelectionField As CreateSelectionSetting
        
        Private recordSecurityIDMapField As RecordSecurityIDMapSetting
        
        Private dBFunctionNameField As String
        
        Private grantServiceRolePermissionField As Boolean = false
        
        ''' <summary>
        ''' The SQL script is a child element whose text is escaped by the serializer, so characters
        ''' such as &lt; and &amp; survive a round trip without manual encoding.
        ''' </summary>
        Public Property CreateFunctionSQL() As String
            Get
                Return Me.createFunctionSQLField
            End Get
            Set
                Me.createFunctionSQLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This and the next three setting objects are child elements written only when
        ''' non-Nothing, so each can be left unset independently.
        ''' </summary>
        Public Property GenerateToFromXMLFunction() As GenerateToFromXMLFunctionSetting
            Get
                Return Me.generateToFromXMLFunctionField
            End Get
            Set
                Me.generateToFromXMLFunctionField = value
            End Set
        End Property
        
        Public Property CreateChildCollectionFunction() As CreateChildCollectionFunctionSetting
            Get
                Return Me.createChildCollectionFunctionField
            End Get
            Set
                Me.createChildCollectionFunctionField = value
            End Set
        End Property
        
        Public Property CreateSelection() As CreateSelectionSetting
            Get
                Return Me.createSelectionField
            End Get
            Set
                Me.createSelectionField = value
            End Set
        End Property
        
        Public Property RecordSecurityIDMap() As RecordSecurityIDMapSetting
            Get
                Return Me.recordSecurityIDMapField
            End Get
            Set
                Me.recordSecurityIDMapField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute only while non-Nothing; no default is declared.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DBFunctionName() As String
            Get
                Return Me.dBFunctionNameField
            End Get
            Set
                Me.dBFunctionNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The False initializer matches DefaultValue(false), so the attribute appears in the XML
        ''' only when the permission is granted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GrantServiceRolePermission() As Boolean
            Get
                Return Me.grantServiceRolePermissionField
            End Get
            Set
                Me.grantServiceRolePermissionField = value
            End Set
        End Property
    End Class
    
End Namespace
