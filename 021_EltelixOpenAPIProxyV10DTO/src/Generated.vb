' Defines plain data classes that the XmlSerializer maps to and from XML elements in one shared
' namespace. Each class keeps its state in private fields behind pass-through properties that hold
' no logic, so the attributes decide the XML: element names, XML Schema types, nil handling and
' which optional elements get written. The classes nest by reference. A questionRecord holds a
' questionTypeData, whose single Item is one of three payload classes built from criField and
' questionPossibleAnswer; a groupInfoDetail gathers a groupType, a securityCategory and a
' groupEmailStats; an xrefType lists xrefField entries, and an xref lists foreignValue entries. No
' call order is needed: objects are filled by the serializer or through their setters, then read
' back.
Imports System.Xml.Serialization


'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class securityCategory

    ''' <summary>
    ''' The id is a String although its element is typed as XML Schema integer, which has no size
    ''' limit, so long values keep every digit instead of overflowing an Int32. No code in these
    ''' classes checks that the text holds digits, so callers parse it themselves.
    ''' </summary>
    Private idField As String

    Private labelField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property id() As String
        Get
            ' Accessors here only read or write the backing field, and the debugger-step-through
            ' marking on the class means stepping into them goes straight past.
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class questionRecord

    Private questionTextField As String

    ''' <summary>
    ''' A plain Boolean with no Specified companion, so the serializer always writes this element. A
    ''' record that never had it set sends False, not an absent element.
    ''' </summary>
    Private questionRequiredField As Boolean

    ''' <summary>
    ''' The order number is text under the integer type. Sorting questions by it needs numeric
    ''' parsing: compared as strings, "10" sorts before "9", while parsed as numbers 9 comes first.
    ''' </summary>
    Private questionOrderNumberField As String

    ''' <summary>
    ''' The minimum and maximum response counts are the only integer-typed members here marked
    ''' nullable. When Nothing, each is written as an empty element carrying xsi:nil rather than
    ''' dropped, and a nil element reads back as Nothing.
    ''' </summary>
    Private questionMinResponsesField As String

    Private questionMaxResponsesField As String

    ''' <summary>
    ''' The question, category and survey instance ids share the integer-as-string mapping but are
    ''' not marked nullable, so a Nothing id makes the serializer leave that element out entirely.
    ''' </summary>
    Private questionIdField As String

    Private categoryIdField As String

    Private surveyInstanceIdField As String

    Private questionTypeField As String

    Private questionHintField As String

    ''' <summary>
    ''' Wraps the type-specific payload of the question; questionTypeData's Item decides, by element
    ''' name, which payload class is present.
    ''' </summary>
    Private questionTypeDataField As questionTypeData

    Private prefillValueField As String

    Private keyField As String

    ''' <summary>
    ''' A nullable Boolean paired with hiddenFieldSpecified, which gives three outputs: no element
    ''' when the flag is False, an xsi:nil element when the flag is True and the value is Nothing,
    ''' and true or false otherwise.
    ''' </summary>
    Private hiddenField As Global.System.Nullable(Of Boolean)

    ''' <summary>
    ''' The serializer reads this flag through hiddenSpecified. It starts False, so setting hidden
    ''' alone keeps the element off the wire, and the serializer sets it to True when it reads a
    ''' hidden element.
    ''' </summary>
    Private hiddenFieldSpecified As Boolean

    ''' <summary>
    ''' A public parameterless constructor is what the XmlSerializer uses to create instances while
    ''' reading. It only calls the base constructor, so every field starts at its type's default:
    ''' Nothing, False or an empty Nullable.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property questionText() As String
        Get
            Return Me.questionTextField
        End Get
        Set(ByVal value As String)
            Me.questionTextField = value
        End Set
    End Property

    '''<remarks/>
    Public Property questionRequired() As Boolean
        Get
            Return Me.questionRequiredField
        End Get
        Set(ByVal value As Boolean)
            Me.questionRequiredField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property questionOrderNumber() As String
        Get
            ' Returns the raw text exactly as read; an unset order number comes back as Nothing,
            ' not "0".
            Return Me.questionOrderNumberField
        End Get
        Set(ByVal value As String)
            Me.questionOrderNumberField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property questionMinResponses() As String
        Get
            Return Me.questionMinResponsesField
        End Get
        Set(ByVal value As String)
            Me.questionMinResponsesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", IsNullable:=True)> _
    Public Property questionMaxResponses() As String
        Get
            Return Me.questionMaxResponsesField
        End Get
        Set(ByVal value As String)
            Me.questionMaxResponsesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property questionId() As String
        Get
            Return Me.questionIdField
        End Get
        Set(ByVal value As String)
            Me.questionIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property categoryId() As String
        Get
            Return Me.categoryIdField
        End Get
        Set(ByVal value As String)
            Me.categoryIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property surveyInstanceId() As String
        Get
            Return Me.surveyInstanceIdField
        End Get
        Set(ByVal value As String)
            Me.surveyInstanceIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property questionType() As String
        Get
            Return Me.questionTypeField
        End Get
        Set(ByVal value As String)
            Me.questionTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property questionHint() As String
        Get
            Return Me.questionHintField
        End Get
        Set(ByVal value As String)
            Me.questionHintField = value
        End Set
    End Property

    '''<remarks/>
    Public Property questionTypeData() As questionTypeData
        Get
            ' Returns the stored reference, not a copy, so changes made through it show up in this
            ' record's next serialization.
            Return Me.questionTypeDataField
        End Get
        Set(ByVal value As questionTypeData)
            Me.questionTypeDataField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prefillValue() As String
        Get
            Return Me.prefillValueField
        End Get
        Set(ByVal value As String)
            Me.prefillValueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property key() As String
        Get
            ' The key is marked nullable, so a Nothing key becomes an xsi:nil element. Nothing in
            ' questionText, questionHint or prefillValue drops the element instead.
            Return Me.keyField
        End Get
        Set(ByVal value As String)
            Me.keyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property hidden() As Global.System.Nullable(Of Boolean)
        Get
            Return Me.hiddenField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            ' Assigning here leaves hiddenFieldSpecified untouched; also set hiddenSpecified to
            ' True, or the assigned value is never serialized.
            Me.hiddenField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property hiddenSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML itself. The serializer still finds and
            ' honours it by its name, which is the member name plus Specified.
            Return Me.hiddenFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.hiddenFieldSpecified = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class questionTypeData

    ''' <summary>
    ''' Holds one payload object, typed as Object because the XML offers a choice of three elements
    ''' at this spot.
    ''' </summary>
    Private itemField As Object

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("consRegInfoData", GetType(consRegInfoData)), _
     System.Xml.Serialization.XmlElementAttribute("captchaData", GetType(captchaData)), _
     System.Xml.Serialization.XmlElementAttribute("surveyQuestionData", GetType(availableAnswers))> _
    Public Property Item() As Object
        Get
            ' The element name picks the class on input: consRegInfoData and captchaData elements
            ' become objects of the same names, and a surveyQuestionData element becomes an
            ' availableAnswers. On output the runtime type picks the element name back, so an
            ' object of any other type makes serialization throw. Readers need a TypeOf test
            ' before casting.
            Return Me.itemField
        End Get
        Set(ByVal value As Object)
            ' Nothing is accepted and yields no payload element on output.
            Me.itemField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class captchaData

    ''' <summary>
    ''' All six captcha members are plain strings with no nullable marking, so any that is Nothing
    ''' is simply left out of the output.
    ''' </summary>
    Private audioLinkField As String

    Private audioLinkLabelField As String

    Private imageSourceField As String

    Private changeImageLabelField As String

    Private newWindowLabelField As String

    Private standAlonePlayerLabelField As String

    '''<remarks/>
    Public Property audioLink() As String
        Get
            Return Me.audioLinkField
        End Get
        Set(ByVal value As String)
            ' Stored as given; no code here checks that the text forms a usable link.
            Me.audioLinkField = value
        End Set
    End Property

    '''<remarks/>
    Public Property audioLinkLabel() As String
        Get
            Return Me.audioLinkLabelField
        End Get
        Set(ByVal value As String)
            Me.audioLinkLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property imageSource() As String
        Get
            Return Me.imageSourceField
        End Get
        Set(ByVal value As String)
            Me.imageSourceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property changeImageLabel() As String
        Get
            Return Me.changeImageLabelField
        End Get
        Set(ByVal value As String)
            Me.changeImageLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property newWindowLabel() As String
        Get
            Return Me.newWindowLabelField
        End Get
        Set(ByVal value As String)
            Me.newWindowLabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property standAlonePlayerLabel() As String
        Get
            Return Me.standAlonePlayerLabelField
        End Get
        Set(ByVal value As String)
            Me.standAlonePlayerLabelField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class consRegInfoData

    ''' <summary>
    ''' Written as repeated contactInfoField elements directly inside the parent, with no wrapping
    ''' element, in array order. A Nothing or empty array writes no elements.
    ''' </summary>
    Private contactInfoFieldField() As criField

    Private email_auto_opt_in_textField As String

    Private full_name_row_labelField As String

    Private city_state_zip_row_labelField As String

    ''' <summary>
    ''' criLayout must be a value type to sit inside Nullable. Together with layoutFieldSpecified it
    ''' follows the same omit, nil or value scheme as hidden in questionRecord.
    ''' </summary>
    Private layoutField As Global.System.Nullable(Of criLayout)

    Private layoutFieldSpecified As Boolean

    ''' <summary>
    ''' Same three-way output as layout, driven by loginPromptFieldSpecified.
    ''' </summary>
    Private loginPromptField As Global.System.Nullable(Of criLoginPrompt)

    Private loginPromptFieldSpecified As Boolean

    ''' <summary>
    ''' The password component and the remember-me block are references marked nullable with no
    ''' Specified flag, so Nothing is written as an xsi:nil element rather than omitted.
    ''' </summary>
    Private passwordComponentField As criPasswordComponent

    Private rememberMeField As criRememberMe

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("contactInfoField")> _
    Public Property contactInfoField() As criField()
        Get
            ' Hands back the live array; editing its elements changes what this object serializes.
            Return Me.contactInfoFieldField
        End Get
        Set(ByVal value() As criField)
            Me.contactInfoFieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property email_auto_opt_in_text() As String
        Get
            ' The three label and text members are nullable strings, so a Nothing value travels as
            ' xsi:nil while an empty string travels as an empty element.
            Return Me.email_auto_opt_in_textField
        End Get
        Set(ByVal value As String)
            Me.email_auto_opt_in_textField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property full_name_row_label() As String
        Get
            Return Me.full_name_row_labelField
        End Get
        Set(ByVal value As String)
            Me.full_name_row_labelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property city_state_zip_row_label() As String
        Get
            Return Me.city_state_zip_row_labelField
        End Get
        Set(ByVal value As String)
            Me.city_state_zip_row_labelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property layout() As Global.System.Nullable(Of criLayout)
        Get
            Return Me.layoutField
        End Get
        Set(ByVal value As Global.System.Nullable(Of criLayout))
            ' As with hidden, assigning a layout does not set layoutSpecified; both are needed for
            ' the element to appear.
            Me.layoutField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property layoutSpecified() As Boolean
        Get
            Return Me.layoutFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.layoutFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property loginPrompt() As Global.System.Nullable(Of criLoginPrompt)
        Get
            Return Me.loginPromptField
        End Get
        Set(ByVal value As Global.System.Nullable(Of criLoginPrompt))
            Me.loginPromptField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property loginPromptSpecified() As Boolean
        Get
            Return Me.loginPromptFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.loginPromptFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property passwordComponent() As criPasswordComponent
        Get
            Return Me.passwordComponentField
        End Get
        Set(ByVal value As criPasswordComponent)
            Me.passwordComponentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property rememberMe() As criRememberMe
        Get
            Return Me.rememberMeField
        End Get
        Set(ByVal value As criRememberMe)
            Me.rememberMeField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class criField

    ''' <summary>
    ''' Describes one input field. The same class also serves the user name, password and
    ''' verify-password entries of criPasswordComponent, so a mapping change here affects all of
    ''' them.
    ''' </summary>
    Private fieldNameField As String

    Private labelField As String

    Private fieldStatusField As fieldStatus

    ''' <summary>
    ''' The length bounds are integer text, and no code in this class compares them, so a minLength
    ''' above maxLength is stored and sent unchanged.
    ''' </summary>
    Private minLengthField As String

    Private maxLengthField As String

    Private prefillValueField As String

    ''' <summary>
    ''' Option values reuse questionPossibleAnswer and are written as repeated fieldOptionValues
    ''' elements. Because of the nullable marking, a Nothing entry inside the array becomes an
    ''' xsi:nil element instead of vanishing.
    ''' </summary>
    Private fieldOptionValuesField() As questionPossibleAnswer

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property fieldName() As String
        Get
            Return Me.fieldNameField
        End Get
        Set(ByVal value As String)
            Me.fieldNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fieldStatus() As fieldStatus
        Get
            Return Me.fieldStatusField
        End Get
        Set(ByVal value As fieldStatus)
            Me.fieldStatusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property minLength() As String
        Get
            Return Me.minLengthField
        End Get
        Set(ByVal value As String)
            Me.minLengthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property maxLength() As String
        Get
            Return Me.maxLengthField
        End Get
        Set(ByVal value As String)
            Me.maxLengthField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prefillValue() As String
        Get
            Return Me.prefillValueField
        End Get
        Set(ByVal value As String)
            Me.prefillValueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("fieldOptionValues", IsNullable:=True)> _
    Public Property fieldOptionValues() As questionPossibleAnswer()
        Get
            Return Me.fieldOptionValuesField
        End Get
        Set(ByVal value() As questionPossibleAnswer)
            ' Stores the caller's array reference as is; later edits to that array show up here
            ' too.
            Me.fieldOptionValuesField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class questionPossibleAnswer

    ''' <summary>
    ''' Used both for criField option lists and for availableAnswers, so any change to this mapping
    ''' alters both kinds of payload.
    ''' </summary>
    Private valueField As String

    Private labelField As String

    ''' <summary>
    ''' The selected state follows the nullable-plus-Specified scheme: it is omitted unless
    ''' selectedSpecified is True, and nil when it is True but no value is set.
    ''' </summary>
    Private selectedField As Global.System.Nullable(Of Boolean)

    Private selectedFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Inside this setter the name value means the parameter, which shadows the property of
            ' the same name; Me.valueField is the backing field being written.
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property selected() As Global.System.Nullable(Of Boolean)
        Get
            Return Me.selectedField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            Me.selectedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property selectedSpecified() As Boolean
        Get
            Return Me.selectedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' The serializer sets this to True after reading a selected element, so a reader can
            ' tell a missing element from one present.
            Me.selectedFieldSpecified = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class criPasswordComponent

    Private instructionsField As String

    ''' <summary>
    ''' The user name, password and verify-password entries are each a full criField rather than
    ''' plain text, so each carries its own label, length bounds and prefill. None is nullable, so
    ''' Nothing drops that element.
    ''' </summary>
    Private userNameField As criField

    Private userNameHintField As String

    Private passwordField As criField

    Private passwordHintField As String

    Private verifyPasswordField As criField

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property instructions() As String
        Get
            ' Returns the instructions text as stored; no formatting or trimming is applied.
            Return Me.instructionsField
        End Get
        Set(ByVal value As String)
            Me.instructionsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property userName() As criField
        Get
            Return Me.userNameField
        End Get
        Set(ByVal value As criField)
            Me.userNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property userNameHint() As String
        Get
            Return Me.userNameHintField
        End Get
        Set(ByVal value As String)
            Me.userNameHintField = value
        End Set
    End Property

    '''<remarks/>
    Public Property password() As criField
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As criField)
            Me.passwordField = value
        End Set
    End Property

    '''<remarks/>
    Public Property passwordHint() As String
        Get
            Return Me.passwordHintField
        End Get
        Set(ByVal value As String)
            Me.passwordHintField = value
        End Set
    End Property

    '''<remarks/>
    Public Property verifyPassword() As criField
        Get
            Return Me.verifyPasswordField
        End Get
        Set(ByVal value As criField)
            Me.verifyPasswordField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class criRememberMe

    Private fieldNameField As String

    Private labelField As String

    ''' <summary>
    ''' Uses the same nullable-plus-Specified scheme as selected, here through
    ''' checkedFieldSpecified.
    ''' </summary>
    Private checkedField As Global.System.Nullable(Of Boolean)

    Private checkedFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property fieldName() As String
        Get
            Return Me.fieldNameField
        End Get
        Set(ByVal value As String)
            Me.fieldNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property [checked]() As Global.System.Nullable(Of Boolean)
        Get
            Return Me.checkedField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            ' Setting checked does not touch checkedSpecified; set both, or the element stays out
            ' of the output.
            Me.checkedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property checkedSpecified() As Boolean
        Get
            Return Me.checkedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.checkedFieldSpecified = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class availableAnswers

    ''' <summary>
    ''' Written as repeated availableAnswer elements inside the surveyQuestionData element that
    ''' questionTypeData maps to this class. A Nothing entry is written as xsi:nil because of the
    ''' nullable marking.
    ''' </summary>
    Private availableAnswerField() As questionPossibleAnswer

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("availableAnswer", IsNullable:=True)> _
    Public Property availableAnswer() As questionPossibleAnswer()
        Get
            Return Me.availableAnswerField
        End Get
        Set(ByVal value() As questionPossibleAnswer)
            Me.availableAnswerField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class cloTable

    ''' <summary>
    ''' The table name is the only member, and it is left out of the output when Nothing.
    ''' </summary>
    Private tableNameField As String

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property tableName() As String
        Get
            Return Me.tableNameField
        End Get
        Set(ByVal value As String)
            Me.tableNameField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class taskStatus

    ''' <summary>
    ''' The status is free text; no code here limits it to a set of values.
    ''' </summary>
    Private statusField As String

    '''<remarks/>
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As String)
            Me.statusField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class taskId

    ''' <summary>
    ''' Unlike the string ids elsewhere, this id is an Int32. Text beyond 2147483647 makes reading
    ''' fail instead of being kept, and an id that was never set is written as 0.
    ''' </summary>
    Private idField As Integer

    '''<remarks/>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class foreignObject

    ''' <summary>
    ''' foreignObject and comObject have the same two string members and serialize the same way,
    ''' differing only in the type name the serializer uses.
    ''' </summary>
    Private nameField As String

    Private valueField As String

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            ' Plain assignment; the parameter named value has no link to the value property
            ' declared below.
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class comObject

    Private nameField As String

    Private valueField As String

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Here too the parameter value shadows the property value, so the right side is the
            ' incoming argument.
            Me.valueField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class foreignValue

    ''' <summary>
    ''' An Int32 with no Specified flag, so it is always written and goes out as 0 when unset.
    ''' </summary>
    Private numberField As Integer

    Private valueField As String

    '''<remarks/>
    Public Property number() As Integer
        Get
            Return Me.numberField
        End Get
        Set(ByVal value As Integer)
            Me.numberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' The parameter value shadows the property of the same name; only the backing field
            ' changes.
            Me.valueField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class xref

    ''' <summary>
    ''' The Integer members of xref without a Specified flag are always written. An unset one goes
    ''' out as 0, which a receiver cannot tell apart from a real 0.
    ''' </summary>
    Private idField As Integer

    Private xrefTypeIdField As Integer

    Private convioValueField As String

    Private descriptionField As String

    Private securityCategoryIdField As Integer

    Private approvalStatusField As String

    Private createdByField As Integer

    ''' <summary>
    ''' Marked with the XML Schema date type, so only the calendar date is written and read. A time
    ''' of day set on this Date is dropped on output, and dates read back carry no time part.
    ''' </summary>
    Private createdOnField As Date

    ''' <summary>
    ''' Unlike createdBy, lastChangeBy has a Specified flag, so it is omitted unless
    ''' lastChangeBySpecified is True. An Integer cannot hold Nothing, so this flag is the only way
    ''' to mark the value absent.
    ''' </summary>
    Private lastChangeByField As Integer

    Private lastChangeByFieldSpecified As Boolean

    ''' <summary>
    ''' lastChangeOn pairs with lastChangeOnFieldSpecified in the same way; with the flag False the
    ''' date element is left out whatever the field holds.
    ''' </summary>
    Private lastChangeOnField As Date

    Private lastChangeOnFieldSpecified As Boolean

    ''' <summary>
    ''' Repeated foreignValue elements directly under xref, in array order; a Nothing or empty array
    ''' writes none.
    ''' </summary>
    Private foreignValueField() As foreignValue

    '''<remarks/>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property xrefTypeId() As Integer
        Get
            Return Me.xrefTypeIdField
        End Get
        Set(ByVal value As Integer)
            Me.xrefTypeIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property convioValue() As String
        Get
            Return Me.convioValueField
        End Get
        Set(ByVal value As String)
            Me.convioValueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property securityCategoryId() As Integer
        Get
            Return Me.securityCategoryIdField
        End Get
        Set(ByVal value As Integer)
            Me.securityCategoryIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property approvalStatus() As String
        Get
            Return Me.approvalStatusField
        End Get
        Set(ByVal value As String)
            Me.approvalStatusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property createdBy() As Integer
        Get
            Return Me.createdByField
        End Get
        Set(ByVal value As Integer)
            Me.createdByField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property createdOn() As Date
        Get
            ' An xref never given a creation date returns Date.MinValue here, and that value is
            ' still serialized, because createdOn has no Specified flag.
            Return Me.createdOnField
        End Get
        Set(ByVal value As Date)
            Me.createdOnField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastChangeBy() As Integer
        Get
            Return Me.lastChangeByField
        End Get
        Set(ByVal value As Integer)
            Me.lastChangeByField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lastChangeBySpecified() As Boolean
        Get
            Return Me.lastChangeByFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting this to True while lastChangeBy was never assigned sends 0 as the last
            ' changer.
            Me.lastChangeByFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property lastChangeOn() As Date
        Get
            Return Me.lastChangeOnField
        End Get
        Set(ByVal value As Date)
            Me.lastChangeOnField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lastChangeOnSpecified() As Boolean
        Get
            Return Me.lastChangeOnFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lastChangeOnFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("foreignValue")> _
    Public Property foreignValue() As foreignValue()
        Get
            Return Me.foreignValueField
        End Get
        Set(ByVal value() As foreignValue)
            Me.foreignValueField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class xrefField

    Private numberField As Integer

    Private nameField As String

    ''' <summary>
    ''' Always written, as False when unset, because a plain Boolean has no absent state.
    ''' </summary>
    Private requiredField As Boolean

    ''' <summary>
    ''' The pattern is carried as text only; no code in this class compiles it or checks input
    ''' against it.
    ''' </summary>
    Private validationRegexField As String

    Private validationErrorField As String

    '''<remarks/>
    Public Property number() As Integer
        Get
            Return Me.numberField
        End Get
        Set(ByVal value As Integer)
            Me.numberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property required() As Boolean
        Get
            Return Me.requiredField
        End Get
        Set(ByVal value As Boolean)
            Me.requiredField = value
        End Set
    End Property

    '''<remarks/>
    Public Property validationRegex() As String
        Get
            Return Me.validationRegexField
        End Get
        Set(ByVal value As String)
            Me.validationRegexField = value
        End Set
    End Property

    '''<remarks/>
    Public Property validationError() As String
        Get
            Return Me.validationErrorField
        End Get
        Set(ByVal value As String)
            Me.validationErrorField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class xrefType

    Private idField As Integer

    Private nameField As String

    Private descriptionField As String

    ''' <summary>
    ''' Written as repeated xrefField elements inside the xrefType, in array order.
    ''' </summary>
    Private xrefFieldField() As xrefField

    '''<remarks/>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("xrefField")> _
    Public Property xrefField() As xrefField()
        Get
            Return Me.xrefFieldField
        End Get
        Set(ByVal value() As xrefField)
            Me.xrefFieldField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class groupEmailStats

    ''' <summary>
    ''' The counts are text under XML Schema nonNegativeInteger. To total the bounces, a caller
    ''' parses numHardBounce "3" and numSoftBounce "4" and gets 7; joining the strings would give
    ''' "34".
    ''' </summary>
    Private numHardBounceField As String

    Private numSoftBounceField As String

    Private numOptedOutField As String

    Private numSendableField As String

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numHardBounce() As String
        Get
            Return Me.numHardBounceField
        End Get
        Set(ByVal value As String)
            Me.numHardBounceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numSoftBounce() As String
        Get
            Return Me.numSoftBounceField
        End Get
        Set(ByVal value As String)
            Me.numSoftBounceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numOptedOut() As String
        Get
            Return Me.numOptedOutField
        End Get
        Set(ByVal value As String)
            Me.numOptedOutField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numSendable() As String
        Get
            Return Me.numSendableField
        End Get
        Set(ByVal value As String)
            Me.numSendableField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class groupType

    ''' <summary>
    ''' Unlike the id of groupInfoDetail, this id has no XML Schema data type, so any string content
    ''' is written as is.
    ''' </summary>
    Private idField As String

    Private nameField As String

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class groupInfoDetail

    ''' <summary>
    ''' Typed as nonNegativeInteger text, so a group id with a minus sign does not fit the declared
    ''' type, though no code here rejects it.
    ''' </summary>
    Private idField As String

    Private nameField As String

    Private descriptionField As String

    ''' <summary>
    ''' The four timestamps have no DataType, so they serialize as full date-times, unlike the
    ''' date-only fields of xref. Each is always written, as Date.MinValue if never set.
    ''' </summary>
    Private createTimestampField As Date

    Private modifyTimestampField As Date

    Private lastBuildTimestampField As Date

    Private statsUpdateTimestampField As Date

    Private groupTypeField As groupType

    Private groupModeField As groupMode

    Private securityModeField As groupSecurityMode

    ''' <summary>
    ''' Reuses securityCategory, so its id also travels as integer text.
    ''' </summary>
    Private securityCategoryField As securityCategory

    ''' <summary>
    ''' The member counts are nonNegativeInteger text; nothing here checks that numActiveMembers
    ''' stays at or below numMembers.
    ''' </summary>
    Private numMembersField As String

    Private numActiveMembersField As String

    ''' <summary>
    ''' The nested statistics are optional: a Nothing reference drops the emailStats element.
    ''' </summary>
    Private emailStatsField As groupEmailStats

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property createTimestamp() As Date
        Get
            Return Me.createTimestampField
        End Get
        Set(ByVal value As Date)
            Me.createTimestampField = value
        End Set
    End Property

    '''<remarks/>
    Public Property modifyTimestamp() As Date
        Get
            Return Me.modifyTimestampField
        End Get
        Set(ByVal value As Date)
            Me.modifyTimestampField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastBuildTimestamp() As Date
        Get
            Return Me.lastBuildTimestampField
        End Get
        Set(ByVal value As Date)
            Me.lastBuildTimestampField = value
        End Set
    End Property

    '''<remarks/>
    Public Property statsUpdateTimestamp() As Date
        Get
            Return Me.statsUpdateTimestampField
        End Get
        Set(ByVal value As Date)
            Me.statsUpdateTimestampField = value
        End Set
    End Property

    '''<remarks/>
    Public Property groupType() As groupType
        Get
            Return Me.groupTypeField
        End Get
        Set(ByVal value As groupType)
            Me.groupTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property groupMode() As groupMode
        Get
            Return Me.groupModeField
        End Get
        Set(ByVal value As groupMode)
            Me.groupModeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property securityMode() As groupSecurityMode
        Get
            Return Me.securityModeField
        End Get
        Set(ByVal value As groupSecurityMode)
            Me.securityModeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property securityCategory() As securityCategory
        Get
            Return Me.securityCategoryField
        End Get
        Set(ByVal value As securityCategory)
            Me.securityCategoryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numMembers() As String
        Get
            Return Me.numMembersField
        End Get
        Set(ByVal value As String)
            Me.numMembersField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numActiveMembers() As String
        Get
            Return Me.numActiveMembersField
        End Get
        Set(ByVal value As String)
            Me.numActiveMembersField = value
        End Set
    End Property

    '''<remarks/>
    Public Property emailStats() As groupEmailStats
        Get
            Return Me.emailStatsField
        End Get
        Set(ByVal value As groupEmailStats)
            Me.emailStatsField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class groupInfoSummary

    ''' <summary>
    ''' groupInfoSummary repeats a subset of groupInfoDetail's members with the same mappings but
    ''' shares no base class, so a mapping change has to be made in both.
    ''' </summary>
    Private idField As String

    Private nameField As String

    Private descriptionField As String

    ''' <summary>
    ''' Always written, as Date.MinValue if never set, because a Date has no absent state here.
    ''' </summary>
    Private statsUpdateTimestampField As Date

    Private numMembersField As String

    Private numActiveMembersField As String

    Private groupModeField As groupMode

    Private securityModeField As groupSecurityMode

    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property statsUpdateTimestamp() As Date
        Get
            Return Me.statsUpdateTimestampField
        End Get
        Set(ByVal value As Date)
            Me.statsUpdateTimestampField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numMembers() As String
        Get
            Return Me.numMembersField
        End Get
        Set(ByVal value As String)
            Me.numMembersField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property numActiveMembers() As String
        Get
            Return Me.numActiveMembersField
        End Get
        Set(ByVal value As String)
            Me.numActiveMembersField = value
        End Set
    End Property

    '''<remarks/>
    Public Property groupMode() As groupMode
        Get
            Return Me.groupModeField
        End Get
        Set(ByVal value As groupMode)
            Me.groupModeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property securityMode() As groupSecurityMode
        Get
            Return Me.securityModeField
        End Get
        Set(ByVal value As groupSecurityMode)
            Me.securityModeField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0")> _
Public Class advocacyGroupTargetStats

    ''' <summary>
    ''' Written as one webformFailureNames element per name, with no wrapper. Nothing keeps
    ''' webformFailureTotal equal to the array length, so a two-name array can sit beside a total of
    ''' 5.
    ''' </summary>
    Private webformFailureNamesField() As String

    ''' <summary>
    ''' An Int32 that is always written, as 0 when unset.
    ''' </summary>
    Private webformFailureTotalField As Integer

    ''' <summary>
    ''' Fax failures follow the same layout as webform failures, with repeated faxFailureNames
    ''' elements and a separate total.
    ''' </summary>
    Private faxFailureNamesField() As String

    ''' <summary>
    ''' Kept apart from the name list; it is neither derived from nor checked against
    ''' faxFailureNames.
    ''' </summary>
    Private faxFailureTotalField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("webformFailureNames")> _
    Public Property webformFailureNames() As String()
        Get
            Return Me.webformFailureNamesField
        End Get
        Set(ByVal value() As String)
            Me.webformFailureNamesField = value
        End Set
    End Property

    '''<remarks/>
    Public Property webformFailureTotal() As Integer
        Get
            Return Me.webformFailureTotalField
        End Get
        Set(ByVal value As Integer)
            Me.webformFailureTotalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("faxFailureNames")> _
    Public Property faxFailureNames() As String()
        Get
            Return Me.faxFailureNamesField
        End Get
        Set(ByVal value() As String)
            Me.faxFailureNamesField = value
        End Set
    End Property

    '''<remarks/>
    Public Property faxFailureTotal() As Integer
        Get
            Return Me.faxFailureTotalField
        End Get
        Set(ByVal value As Integer)
            Me.faxFailureTotalField = value
        End Set
    End Property

End Class
