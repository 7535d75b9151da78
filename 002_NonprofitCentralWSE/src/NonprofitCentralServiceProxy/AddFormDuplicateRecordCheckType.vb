' Declares the add-form kind of duplicate-record check, which adds no members to
' DuplicateRecordCheckType; the XmlInclude list on that base class registers this type in the
' bb_appfx_adddataformtemplate namespace.
Imports System
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_adddataformtemplate")>  _
    Public Class AddFormDuplicateRecordCheckType
        Inherits DuplicateRecordCheckType
    End Class
    
End Namespace
