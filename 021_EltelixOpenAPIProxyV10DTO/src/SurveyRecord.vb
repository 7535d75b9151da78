' Describes a survey's definition and settings: its ID and name, view and report security
' categories, introduction and button labels, three option flags, submit and cancel URLs, state,
' published and stop dates, and its questions as questionRecord entries. Optional values use
' nullable elements, so an unset label, URL, state or date is sent as xsi:nil rather than left
' out. The three Boolean flags and the two security categories are always written.
Imports System.Xml.Serialization

<System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://quavora.com/crm/v1.0"), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), System.Diagnostics.DebuggerStepThroughAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class surveyRecord

    Private surveyIdField As String

    Private surveyNameField As String

    ''' <summary>
    ''' viewSecurityCategory and reportSecurityCategory are value types with no Specified companion,
    ''' so both are always written, using the enum's default if never set.
    ''' </summary>
    Private viewSecurityCategoryField As securityCategory

    Private reportSecurityCategoryField As securityCategory

    Private surveyIntroductionField As String

    Private resetButtonLabelField As String

    Private skipButtonLabelField As String

    Private submitButtonLabelField As String

    ''' <summary>
    ''' The is* flags default to False and are always serialized, so a record built without setting
    ''' them declares each option off.
    ''' </summary>
    Private isAllowMultipleSubmissionField As Boolean

    Private isSecureSurveyField As Boolean

    Private isNumberQuestionsField As Boolean

    Private submitSurveyUrlField As String

    Private cancelSurveyUrlField As String

    ''' <summary>
    ''' Unlike the security categories, state is Nullable(Of surveyState) and so can be absent;
    ''' IsNullable:=True sends Nothing as xsi:nil.
    ''' </summary>
    Private stateField As System.Nullable(Of surveyState)

    ''' <summary>
    ''' The two dates have no DataType override, so they serialize as xs:dateTime with a time part,
    ''' unlike the date-only elements of recurringGiftInfo.
    ''' </summary>
    Private publishedDateField As System.Nullable(Of Date)

    Private stopDateField As System.Nullable(Of Date)

    ''' <summary>
    ''' Each questionRecord becomes a repeated surveyQuestions element directly under the survey
    ''' element, and a Nothing entry goes out as xsi:nil.
    ''' </summary>
    Private surveyQuestionsField As questionRecord()

    ''' <summary>
    ''' surveyId is an integer-typed String and, having no IsNullable, is omitted when Nothing.
    ''' </summary>
    <XmlElementAttribute(DataType:="integer")> _
    Public Property surveyId() As String
        Get
            Return Me.surveyIdField
        End Get
        Set(ByVal value As String)
            Me.surveyIdField = value
        End Set
    End Property

    Public Property surveyName() As String
        Get
            Return Me.surveyNameField
        End Get
        Set(ByVal value As String)
            Me.surveyNameField = value
        End Set
    End Property

    Public Property viewSecurityCategory() As securityCategory
        Get
            Return Me.viewSecurityCategoryField
        End Get
        Set(ByVal value As securityCategory)
            Me.viewSecurityCategoryField = value
        End Set
    End Property

    Public Property reportSecurityCategory() As securityCategory
        Get
            Return Me.reportSecurityCategoryField
        End Get
        Set(ByVal value As securityCategory)
            Me.reportSecurityCategoryField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property surveyIntroduction() As String
        Get
            Return Me.surveyIntroductionField
        End Get
        Set(ByVal value As String)
            Me.surveyIntroductionField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property resetButtonLabel() As String
        Get
            Return Me.resetButtonLabelField
        End Get
        Set(ByVal value As String)
            Me.resetButtonLabelField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property skipButtonLabel() As String
        Get
            Return Me.skipButtonLabelField
        End Get
        Set(ByVal value As String)
            Me.skipButtonLabelField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property submitButtonLabel() As String
        Get
            Return Me.submitButtonLabelField
        End Get
        Set(ByVal value As String)
            Me.submitButtonLabelField = value
        End Set
    End Property

    Public Property isAllowMultipleSubmission() As Boolean
        Get
            Return Me.isAllowMultipleSubmissionField
        End Get
        Set(ByVal value As Boolean)
            Me.isAllowMultipleSubmissionField = value
        End Set
    End Property

    Public Property isSecureSurvey() As Boolean
        Get
            Return Me.isSecureSurveyField
        End Get
        Set(ByVal value As Boolean)
            Me.isSecureSurveyField = value
        End Set
    End Property

    Public Property isNumberQuestions() As Boolean
        Get
            Return Me.isNumberQuestionsField
        End Get
        Set(ByVal value As Boolean)
            Me.isNumberQuestionsField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property submitSurveyUrl() As String
        Get
            Return Me.submitSurveyUrlField
        End Get
        Set(ByVal value As String)
            Me.submitSurveyUrlField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property cancelSurveyUrl() As String
        Get
            Return Me.cancelSurveyUrlField
        End Get
        Set(ByVal value As String)
            Me.cancelSurveyUrlField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property state() As System.Nullable(Of surveyState)
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As System.Nullable(Of surveyState))
            Me.stateField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property publishedDate() As System.Nullable(Of Date)
        Get
            Return Me.publishedDateField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.publishedDateField = value
        End Set
    End Property

    <XmlElement(IsNullable:=True)> _
    Public Property stopDate() As System.Nullable(Of Date)
        Get
            Return Me.stopDateField
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            Me.stopDateField = value
        End Set
    End Property

    <XmlElement("surveyQuestions", IsNullable:=True)> _
    Public Property surveyQuestions() As questionRecord()
        Get
            Return Me.surveyQuestionsField
        End Get
        Set(ByVal value As questionRecord())
            Me.surveyQuestionsField = value
        End Set
    End Property

End Class
