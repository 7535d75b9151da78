' Reads the repeated teamraiserData elements of getTopDonorsResponse into trTopResult entries.
' This is the same layout as the other top-list replies, bound to a different root element.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTopDonorsResponse", IsNullable:=False)> _
Public Class getTopDonorsResult

    Private teamraiserDataField() As trTopResult

    ''' <summary>
    ''' Each teamraiserData element becomes one entry in document order. No elements leave the array
    ''' Nothing, so check it before looping.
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
