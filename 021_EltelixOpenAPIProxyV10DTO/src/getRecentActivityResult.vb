' Gathers the repeated activityRecord elements of getRecentActivityResponse into an array, in the
' order they appear.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getRecentActivityResponse", IsNullable:=False)> _
Public Class getRecentActivityResult

    Private activityRecordField() As activityRecord

    ''' <summary>
    ''' The list has no container element. When the response holds no records the array is Nothing
    ''' rather than zero-length, so guard against that before iterating.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("activityRecord")> _
    Public Property activityRecord() As activityRecord()
        Get
            Return Me.activityRecordField
        End Get
        Set(ByVal value() As activityRecord)
            Me.activityRecordField = value
        End Set
    End Property
End Class
