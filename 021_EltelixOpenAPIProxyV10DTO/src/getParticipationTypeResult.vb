' Unwraps getParticipationTypeResponse into a single participationType object, so callers receive
' the typed record without handling XML.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getParticipationTypeResponse", IsNullable:=False)> _
Public Class getParticipationTypeResult

    ''' <summary>
    ''' Nothing when the participationType child is absent. Its contents are defined entirely by the
    ''' participationType type.
    ''' </summary>
    Private participationTypeField As participationType

    Public Property participationType() As participationType
        Get
            Return Me.participationTypeField
        End Get
        Set(ByVal value As participationType)
            Me.participationTypeField = value
        End Set
    End Property
End Class
