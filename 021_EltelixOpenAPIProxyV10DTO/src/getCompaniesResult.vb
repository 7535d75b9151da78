' Holds a company query reply. A total count from totalNumberResults and the company records are
' read side by side from the same getCompaniesResponse element.
Imports System.Xml.Serialization
Imports System.ComponentModel
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getCompaniesResponse", IsNullable:=False)> _
Public Class getCompaniesResult

    Private totalNumberResultsField As String

    Private companyField() As companyRecord

    ''' <summary>
    ''' The XML type is xs:integer, but it is kept as String so that no integer width can overflow.
    ''' Parse it before doing arithmetic or comparing it with company.Length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each repeated company element becomes one array entry, with no container element around
    ''' them. The array is Nothing, not empty, when the response lists no companies.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("company")> _
    Public Property company() As companyRecord()
        Get
            Return Me.companyField
        End Get
        Set(ByVal value() As companyRecord)
            Me.companyField = value
        End Set
    End Property
End Class
