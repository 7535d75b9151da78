' Wraps the getCompanyPageResponse root element so that XmlSerializer can return its single
' companyPage child as a typed object.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getCompanyPageResponse", IsNullable:=False)> _
Public Class getCompanyPageResult

    ''' <summary>
    ''' Nothing when the response has no companyPage element. The shape of the nested object comes
    ''' entirely from the companyPage type.
    ''' </summary>
    Private companyPageField As companyPage

    Public Property companyPage() As companyPage
        Get
            Return Me.companyPageField
        End Get
        Set(ByVal value As companyPage)
            Me.companyPageField = value
        End Set
    End Property
End Class
