' Response to an interaction update, read from updateInteractionResponse, carrying the constituent
' identifier, a message and the interaction identifier.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateInteractionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateInteractionResult
    
    Private cons_idField As String
    
    Private messageField As String
    
    Private interactionIdField As String
    
    ''' <summary>
    ''' Both identifiers are text typed xs:nonNegativeInteger, so nothing here stops an empty or
    ''' negative value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property cons_id() As String
        Get
            Return Me.cons_idField
        End Get
        Set
            Me.cons_idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Untyped text, so any message passes through without a format check and stays Nothing when
    ''' the element is absent.
    ''' </summary>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of cons_id. Parse it before numeric use, since comparing as strings orders "100"
    ''' before "99".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property interactionId() As String
        Get
            Return Me.interactionIdField
        End Get
        Set
            Me.interactionIdField = value
        End Set
    End Property
End Class
