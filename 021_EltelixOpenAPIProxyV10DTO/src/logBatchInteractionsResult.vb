' Response to a batch interaction log with a count of created interactions, a count of failed ones
' and a list of per-item result entries, read from logBatchInteractionsResponse.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("logBatchInteractionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class logBatchInteractionsResult
    
    Private numberCreatedField As String
    
    Private numberFailedField As String
    
    Private resultField() As logBatchInteractionsResultResult
    
    ''' <summary>
    ''' Counts are text typed xs:nonNegativeInteger. Parse them before arithmetic: as strings, "3"
    ''' and "2" concatenate to "32" rather than summing to 5.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numberCreated() As String
        Get
            Return Me.numberCreatedField
        End Get
        Set(value As String)
            Me.numberCreatedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numberFailed() As String
        Get
            Return Me.numberFailedField
        End Get
        Set(value As String)
            Me.numberFailedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' result elements repeat directly under the root. This class does not check that their count
    ''' equals numberCreated plus numberFailed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("result")> _
    Public Property result() As logBatchInteractionsResultResult()
        Get
            Return Me.resultField
        End Get
        Set(value As logBatchInteractionsResultResult())
            Me.resultField = value
        End Set
    End Property
End Class
