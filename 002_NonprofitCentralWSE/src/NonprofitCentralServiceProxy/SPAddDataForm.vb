Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' A stored-procedure add form with separate load and save implementations. Either may be null,
    ''' and a null one writes no element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_adddataformtemplate")>  _
    Public Class SPAddDataForm
        
        ''' <summary>
        ''' The setters below accept any value, null included, without validation.
        ''' </summary>
        Private loadImplementationField As SPCatalogImplementation
        
        Private saveImplementationField As SPUpdateDataForm
        
        ''' <summary>
        ''' No XmlElementAttribute is applied here, so the element name comes from the property
        ''' name. Renaming LoadImplementation renames the element that reads and writes expect.
        ''' </summary>
        Public Property LoadImplementation() As SPCatalogImplementation
            Get
                Return Me.loadImplementationField
            End Get
            Set
                Me.loadImplementationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as SPUpdateDataForm rather than an add-specific type. Members serialize in
        ''' declared order, so this element is written after LoadImplementation.
        ''' </summary>
        Public Property SaveImplementation() As SPUpdateDataForm
            Get
                Return Me.saveImplementationField
            End Get
            Set
                Me.saveImplementationField = value
            End Set
        End Property
    End Class
    
End Namespace
