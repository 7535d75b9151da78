' Reads getRegisteredTeamraisersResponse into a consId value and the array of teamraiserRecord
' entries that come alongside it.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getRegisteredTeamraisersResponse", IsNullable:=False)> _
Public Class getRegisteredTeamraisersResult

    Private consIdField As String

    Private teamraiserField() As teamraiserRecord


    ''' <summary>
    ''' The XML type is xs:integer, but it is held as String, so large identifiers never overflow.
    ''' It returns whatever consId the response sends and is Nothing when absent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set(ByVal value As String)
            Me.consIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated teamraiser elements, with no wrapper, fill this array as teamraiserRecord entries.
    ''' When none appear the array stays Nothing, so check it before reading Length.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("teamraiser")> _
    Public Property teamraiser() As teamraiserRecord()
        Get
            Return Me.teamraiserField
        End Get
        Set(ByVal value() As teamraiserRecord)
            Me.teamraiserField = value
        End Set
    End Property
End Class
