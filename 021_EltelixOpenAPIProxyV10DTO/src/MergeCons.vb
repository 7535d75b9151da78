Imports System.Xml.Serialization

''' <summary>
''' Both members are nillable, so Nothing still produces an element, marked xsi:nil.
''' </summary>
<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class MergeCons

    ''' <summary>
    ''' Private, so XmlSerializer never touches it directly and reads and writes it only through the
    ''' public consId property.
    ''' </summary>
    Private consIdField As String

    ''' <summary>
    ''' Backing store for memberId, likewise reached by the serializer only through its property.
    ''' </summary>
    Private memberIdField As String

    ''' <summary>
    ''' xs:nonNegativeInteger: "0" fits, "-1" does not.
    ''' </summary>
    <XmlElementAttribute(DataType:="nonNegativeInteger", IsNullable:=True)> _
    Public Property consId() As String
        Get
            Return Me.consIdField
        End Get
        Set(ByVal value As String)
            ' Stored without any range check, so a value such as "-1" is kept as given.
            Me.consIdField = value
        End Set
    End Property

    ''' <summary>
    ''' With no DataType set, this String maps to a plain xs:string element.
    ''' </summary>
    <XmlElementAttribute(IsNullable:=True)> _
    Public Property memberId() As String
        Get
            Return Me.memberIdField
        End Get
        Set(ByVal value As String)
            ' Any string is accepted here unchanged.
            Me.memberIdField = value
        End Set
    End Property

End Class
