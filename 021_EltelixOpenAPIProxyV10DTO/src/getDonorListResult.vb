' Binds the root element getDonorList, which has no Response suffix, and exposes a single donor
' record read from it.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getDonorList", IsNullable:=False)> _
Public Class getDonorListResult

    ''' <summary>
    ''' Holds one donorRecord rather than an array. It is Nothing when the response carries no donor
    ''' element.
    ''' </summary>
    Private donorField As donorRecord

    Public Property donor() As donorRecord
        Get
            Return Me.donorField
        End Get
        Set(ByVal value As donorRecord)
            Me.donorField = value
        End Set
    End Property
End Class
