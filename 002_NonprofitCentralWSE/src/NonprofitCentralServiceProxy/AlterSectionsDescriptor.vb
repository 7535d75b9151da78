Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Section edits within one tab, grouped by kind. Each array is flattened into repeated
    ''' elements named after its property. On write, the elements come out grouped in the declared
    ''' property order, so reordering the properties changes the output order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterSectionsDescriptor
        
        ''' <summary>
        ''' Backing arrays for the six properties below. Each getter returns the stored array itself
        ''' and each setter keeps the caller's reference. Changing an element through either side
        ''' therefore changes what gets serialized.
        ''' </summary>
        Private addSectionField() As AddSectionDescriptor
        
        Private alterDataFormSectionField() As AlterDataFormSectionDescriptor
        
        Private alterDataListSectionField() As AlterDataListSectionDescriptor
        
        Private alterReportSectionField() As AlterReportSectionDescriptor
        
        Private alterCustomComponentSectionField() As AlterCustomComponentSectionDescriptor
        
        Private alterDashboardSectionField() As AlterDashboardSectionDescriptor
        
        ''' <summary>
        ''' An empty array writes the same nothing as null. Either way, no AddSection element
        ''' appears.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AddSection")>  _
        Public Property AddSection() As AddSectionDescriptor()
            Get
                ' Returns whatever was last set or read, which may be null, so a caller that loops
                ' over it should check first.
                Return Me.addSectionField
            End Get
            Set
                Me.addSectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each XmlElementAttribute names its element explicitly. Renaming a property leaves the
        ''' XML unchanged, but editing the string changes the element name that both reads and
        ''' writes expect.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterDataFormSection")>  _
        Public Property AlterDataFormSection() As AlterDataFormSectionDescriptor()
            Get
                Return Me.alterDataFormSectionField
            End Get
            Set
                Me.alterDataFormSectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no XmlArrayAttribute there is no wrapper element. A two-item array writes two
        ''' sibling AlterDataListSection elements directly inside this descriptor's own element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterDataListSection")>  _
        Public Property AlterDataListSection() As AlterDataListSectionDescriptor()
            Get
                Return Me.alterDataListSectionField
            End Get
            Set
                Me.alterDataListSectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Output follows declaration order. AlterReportSection elements are written after every
        ''' AlterDataListSection and before any AlterCustomComponentSection, whatever order the
        ''' edits were created in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterReportSection")>  _
        Public Property AlterReportSection() As AlterReportSectionDescriptor()
            Get
                Return Me.alterReportSectionField
            End Get
            Set
                Me.alterReportSectionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read, the serializer collects every AlterCustomComponentSection element under this
        ''' descriptor into this one array, in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterCustomComponentSection")>  _
        Public Property AlterCustomComponentSection() As AlterCustomComponentSectionDescriptor()
            Get
                Return Me.alterCustomComponentSectionField
            End Get
            Set
                Me.alterCustomComponentSectionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("AlterDashboardSection")>  _
        Public Property AlterDashboardSection() As AlterDashboardSectionDescriptor()
            Get
                Return Me.alterDashboardSectionField
            End Get
            Set
                Me.alterDashboardSectionField = value
            End Set
        End Property
    End Class
    
End Namespace
