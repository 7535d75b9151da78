' Maps getParticipantCenterWrapperResponse onto a single participantCenterWrapper object, exposed
' through the wrapper property.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getParticipantCenterWrapperResponse", IsNullable:=False)> _
Public Class getParticipantCenterWrapperResult

    ''' <summary>
    ''' The XML child element is named wrapper after the property, not participantCenterWrapper
    ''' after its type. The value is Nothing when that element is missing.
    ''' </summary>
    Private wrapperField As participantCenterWrapper

    Public Property wrapper() As participantCenterWrapper
        Get
            Return Me.wrapperField
        End Get
        Set(ByVal value As participantCenterWrapper)
            Me.wrapperField = value
        End Set
    End Property
End Class
