' Reads the repeated teamraiserData elements of getTopCompaniesDataResponse into trTopResult
' entries. The top donors, participants and teams replies share this shape under different root
' names.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTopCompaniesDataResponse", IsNullable:=False)> _
Public Class getTopCompaniesDataResult

    Private teamraiserDataField() As trTopResult

    ''' <summary>
    ''' There is no wrapper around the entries, and the array is Nothing when no teamraiserData
    ''' elements are present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamraiserData")> _
    Public Property teamraiserData() As trTopResult()
        Get
            Return Me.teamraiserDataField
        End Get
        Set(ByVal value() As trTopResult)
            Me.teamraiserDataField = value
        End Set
    End Property
End Class
