' Carries a constituent's identifiers, its revision numbers and an active flag, serialized as one
' element in the schema's namespace.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0"), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class ConsMetadata

    Private consIdField As String

    Private memberIdField As String

    Private revisionIdField As String

    Private externalRevisionIdField As String

    Private activeField As Boolean

    ''' <summary>
    ''' The integer-typed IDs are kept as Strings, so no .NET numeric range limits them.
    ''' nonNegativeInteger restricts consId to zero or more in the schema, while revisionId may be
    ''' any integer.
    ''' </summary>
    <XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property consId() As String
        Get
            Return consIdField
        End Get
        Set(ByVal value As String)
            consIdField = value
        End Set
    End Property

    <XmlElementAttribute(IsNullable:=True)> _
    Public Property memberId() As String
        Get
            Return memberIdField
        End Get
        Set(ByVal value As String)
            memberIdField = value
        End Set
    End Property

    <XmlElementAttribute(DataType:="integer")> _
    Public Property revisionId() As String
        Get
            Return revisionIdField
        End Get
        Set(ByVal value As String)
            revisionIdField = value
        End Set
    End Property

    ''' <summary>
    ''' externalRevisionId is sent as xsi:nil when Nothing. consId and revisionId have no IsNullable
    ''' and are simply left out when Nothing.
    ''' </summary>
    <XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property externalRevisionId() As String
        Get
            Return externalRevisionIdField
        End Get
        Set(ByVal value As String)
            externalRevisionIdField = value
        End Set
    End Property

    ''' <summary>
    ''' active is a plain Boolean, so it is always written and reads False on an instance where it
    ''' was never set.
    ''' </summary>
    Public Property active() As Boolean
        Get
            Return activeField
        End Get
        Set(ByVal value As Boolean)
            activeField = value
        End Set
    End Property

End Class
