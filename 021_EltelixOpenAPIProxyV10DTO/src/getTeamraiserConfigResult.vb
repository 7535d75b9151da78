' Maps getTeamraiserConfigResponse onto a single teamraiserConfig object, so callers can read the
' configuration as a typed value.
Imports System.Xml.Serialization
Imports System.ComponentModel

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", ElementName:="getTeamraiserConfigResponse", IsNullable:=False)> _
Public Class getTeamraiserConfigResult

    ''' <summary>
    ''' Nothing when the teamraiserConfig element is missing. Its contents are defined entirely by
    ''' the teamraiserConfig type.
    ''' </summary>
    Private teamraiserConfigField As teamraiserConfig

    Public Property teamraiserConfig() As teamraiserConfig
        Get
            Return Me.teamraiserConfigField
        End Get
        Set(ByVal value As teamraiserConfig)
            Me.teamraiserConfigField = value
        End Set
    End Property
End Class
