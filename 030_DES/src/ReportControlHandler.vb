' Binds one Windows Forms control to a field of a report parameter data object obtained from
' IBBReportMetaData, and copies the value in either direction. The enum type of the parameter
' chooses the offset: format parameters or DES integration specific parameters. Further overloads
' add a field and an option value. Both transfer methods branch on the control type (check box,
' radio button, text box, picture box, combo box) and leave any other control untouched. _do is
' late bound, so its Fields and MaxFieldLength calls are resolved at run time.
Imports System.Windows.Forms

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18

Class ReportControlHandler
    Public Control As Control
    Public Parameter As Integer
    ''' <summary>
    ''' The field used when none is given. Combo boxes ignore it and use the column and description
    ''' fields instead.
    ''' </summary>
    Public Field As EReR_ParameterValuesFields = EReR_ParameterValuesFields.errparam_ParameterTypeSpecific
    ''' <summary>
    ''' Used only by radio buttons: the option number that the button stands for.
    ''' </summary>
    Public Value As Integer
    Private _rmd As IBBReportMetaData
    Private _do As Object
    '
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_FormatParameters)
        _rmd = rmd
        Control = reportControl
        Parameter = reportParameter
        _do = _rmd.PropertyDataObject(EReR_ParameterTypeOffSets.errOffSets_FormatParameters, Parameter, 1)
        If TypeOf Control Is TextBox Then
            ' A text box gets the parameter's width as its MaxLength when that width is positive.
            ' The DES-parameter constructor below sets no such limit.
            Dim _maxLength As Integer = _do.MaxFieldLength(EReR_ParameterValuesFields.errparam_Width)
            If _maxLength > 0 Then DirectCast(Control, TextBox).MaxLength = _maxLength
        End If
    End Sub
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_FormatParameters, ByVal parameterField As EReR_ParameterValuesFields)
        Me.New(rmd, reportControl, reportParameter)
        Field = parameterField
    End Sub
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_FormatParameters, ByVal parameterField As EReR_ParameterValuesFields, ByVal optionValue As Integer)
        Me.New(rmd, reportControl, reportParameter, parameterField)
        Value = optionValue
    End Sub
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_DESIntegration_SpecificParams)
        _rmd = rmd
        Control = reportControl
        Parameter = reportParameter
        _do = _rmd.PropertyDataObject(EReR_ParameterTypeOffSets.errOffSets_BO18_DESIntegrationSpecificParams, Parameter, 1)
    End Sub
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_DESIntegration_SpecificParams, ByVal parameterField As EReR_ParameterValuesFields)
        Me.New(rmd, reportControl, reportParameter)
        Field = parameterField
    End Sub
    Public Sub New(ByVal rmd As IBBReportMetaData, ByVal reportControl As Control, ByVal reportParameter As EReR_DESIntegration_SpecificParams, ByVal parameterField As EReR_ParameterValuesFields, ByVal optionValue As Integer)
        Me.New(rmd, reportControl, reportParameter, parameterField)
        Value = optionValue
    End Sub
    '
    Public Sub TransferDataToControl()
        If TypeOf Control Is CheckBox Then
            ' Val turns the stored text into a number, so "1" or "-1" checks the box and "0" or ""
            ' clears it.
            DirectCast(Control, CheckBox).Checked = (Val(_do.Fields(Field)) <> 0)
        ElseIf TypeOf Control Is RadioButton Then
            ' A group of radio buttons shares one field, each with its own Value. With a stored 2,
            ' only the button built with Value 2 ends up checked.
            DirectCast(Control, RadioButton).Checked = (Val(_do.Fields(Field)) = Value)
        ElseIf TypeOf Control Is TextBox Then
            DirectCast(Control, TextBox).Text = _do.Fields(Field)
        ElseIf TypeOf Control Is PictureBox Then
            DirectCast(Control, PictureBox).BackColor = CColor(Val(_do.Fields(Field)))
        ElseIf TypeOf Control Is ComboBox Then
            Dim _c As ComboBox = DirectCast(Control, ComboBox)
            Dim _id As Integer = Val(_do.Fields(EReR_ParameterValuesFields.errparam_ColumnValue))
            Dim _description As String = _do.Fields(EReR_ParameterValuesFields.errparam_DescriptionValue)
            Dim _storedEntry As New CodeTableEntry(_id, _description)
            ' Every item must be a CodeTableEntry for this loop to work. The first equal item is
            ' selected, and if nothing matches, the current selection stays.
            For Each _o As CodeTableEntry In _c.Items
                If _o.Equals(_storedEntry) Then
                    _c.SelectedItem = _o
                    Exit For
                End If
            Next
            _c = Nothing
        End If
    End Sub
    Public Sub TransferDataToObject()
        If TypeOf Control Is CheckBox Then
            _do.Fields(Field) = IIf(DirectCast(Control, CheckBox).Checked, bbTF.bbTRUE, bbTF.bbFALSE)
        ElseIf TypeOf Control Is RadioButton Then
            ' Unchecked buttons write nothing, so only the checked sibling sets the shared field,
            ' whatever order the handlers run in.
            If DirectCast(Control, RadioButton).Checked Then _do.Fields(Field) = Value
        ElseIf TypeOf Control Is TextBox Then
            _do.Fields(Field) = DirectCast(Control, TextBox).Text
        ElseIf TypeOf Control Is PictureBox Then
            _do.Fields(Field) = CInteger(DirectCast(Control, PictureBox).BackColor)
        ElseIf TypeOf Control Is ComboBox Then
            Dim _c As ComboBox = DirectCast(Control, ComboBox)
            Dim _selectedItem As CodeTableEntry = _c.SelectedItem
            ' With nothing selected, both stored fields keep their earlier values.
            If _selectedItem IsNot Nothing Then
                _do.Fields(EReR_ParameterValuesFields.errparam_ColumnValue) = _selectedItem.Id
                _do.Fields(EReR_ParameterValuesFields.errparam_DescriptionValue) = _selectedItem.Description
            End If
            _c = Nothing
        End If
    End Sub
End Class
