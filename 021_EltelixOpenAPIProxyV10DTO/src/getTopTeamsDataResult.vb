' Reads the repeated teamraiserData elements of getTopTeamsDataResponse into trTopResult entries,
' sharing its layout with the other top-list replies.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTopTeamsDataResponse", IsNullable:=False)> _
Public Class getTopTeamsDataResult

    Private teamraiserDataField() As trTopResult

    ''' <summary>
    ''' Each teamraiserData element adds one entry in document order. With no elements the array is
    ''' Nothing, so guard against that before reading Length.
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
