' Reads the repeated teamraiserData elements of getTopParticipantsDataResponse into trTopResult
' entries. The shape is identical to the other top-list replies, and only the root element name
' differs.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTopParticipantsDataResponse", IsNullable:=False)> _
Public Class getTopParticipantsDataResult

    Private teamraiserDataField() As trTopResult


    ''' <summary>
    ''' The elements repeat directly under the root with no container. When none are present the
    ''' array stays Nothing rather than zero-length.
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
