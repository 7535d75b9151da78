' Two independent survey payload types. userResponse pairs a question ID and question text with
' any number of response values. surveyError ties an error code, an error field and a message to
' the question in error.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class userResponse

    Private questionIdField As String

    Private questionTextField As String

    ''' <summary>
    ''' Each response value becomes a repeated responseValue element. IsNullable:=True writes a
    ''' Nothing entry as an xsi:nil element, so it is kept rather than dropped.
    ''' </summary>
    Private responseValueField() As String

    ''' <summary>
    ''' questionId is an integer-typed String; with no IsNullable, it is left out when Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property questionId() As String
        Get
            Return Me.questionIdField
        End Get
        Set(ByVal value As String)
            Me.questionIdField = value
        End Set
    End Property

    Public Property questionText() As String
        Get
            Return Me.questionTextField
        End Get
        Set(ByVal value As String)
            Me.questionTextField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("responseValue", IsNullable:=True)> _
    Public Property responseValue() As String()
        Get
            Return Me.responseValueField
        End Get
        Set(ByVal value As String())
            Me.responseValueField = value
        End Set
    End Property

End Class

<System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0")> _
Public Class surveyError

    Private questionInErrorField As String

    Private errorCodeField As String

    Private errorFieldField As String

    Private errorMessageField As String

    ''' <summary>
    ''' questionInError and errorCode are integer-typed Strings. They and errorMessage are omitted
    ''' when Nothing, unlike errorField, which goes out as xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property questionInError() As String
        Get
            Return Me.questionInErrorField
        End Get
        Set(ByVal value As String)
            Me.questionInErrorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property errorCode() As String
        Get
            Return Me.errorCodeField
        End Get
        Set(ByVal value As String)
            Me.errorCodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property errorField() As String
        Get
            Return Me.errorFieldField
        End Get
        Set(ByVal value As String)
            Me.errorFieldField = value
        End Set
    End Property

    Public Property errorMessage() As String
        Get
            Return Me.errorMessageField
        End Get
        Set(ByVal value As String)
            Me.errorMessageField = value
        End Set
    End Property

End Class
