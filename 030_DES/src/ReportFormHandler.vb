' Keeps the ReportControlHandler objects for one form, all built on the same report metadata, and
' moves data between the controls and the report parameters, either for every control or for a
' single one. A form registers each control through an AddControl overload. It then calls
' TransferDataToControls to show stored values and TransferDataToObject to write edits back.
Imports System.Windows.Forms
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18

Class ReportFormHandler
    ''' <summary>
    ''' A VB Collection kept in registration order, which is also the order in which the transfers
    ''' run.
    ''' </summary>
    Private _handlers As New Collection
    Private _rmd As IBBReportMetaData
    '
    Public Sub New(ByVal rmd As IBBReportMetaData)
        _rmd = rmd
    End Sub
    '
    Public Sub ReleaseUnmanagedResources()
        ' Only the metadata reference is dropped, and handlers already added keep their own.
        ' AddControl needs this reference, so every control must be registered before this call.
        _rmd = Nothing
    End Sub
    '
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_FormatParameters)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter)
        _handlers.Add(_rch)
    End Sub
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_FormatParameters, ByVal field As EReR_ParameterValuesFields)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter, field)
        _handlers.Add(_rch)
    End Sub
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_FormatParameters, ByVal field As EReR_ParameterValuesFields, ByVal value As Integer)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter, field, value)
        _handlers.Add(_rch)
    End Sub
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_DESIntegration_SpecificParams)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter)
        _handlers.Add(_rch)
    End Sub
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_DESIntegration_SpecificParams, ByVal field As EReR_ParameterValuesFields)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter, field)
        _handlers.Add(_rch)
    End Sub
    Public Overloads Sub AddControl(ByVal control As Control, ByVal parameter As EReR_DESIntegration_SpecificParams, ByVal field As EReR_ParameterValuesFields, ByVal value As Integer)
        Dim _rch As New ReportControlHandler(_rmd, control, parameter, field, value)
        _handlers.Add(_rch)
    End Sub
    Public Sub TransferDataToControls()
        For Each _rch As ReportControlHandler In _handlers
            _rch.TransferDataToControl()
        Next
    End Sub
    Public Overloads Sub TransferDataToControl(ByVal control As Control)
        For Each _rch As ReportControlHandler In _handlers
            ' Matching is by reference and stops at the first handler for the control, so a
            ' control registered twice is only transferred through its first handler.
            If _rch.Control Is control Then
                _rch.TransferDataToControl()
                Exit For
            End If
        Next
    End Sub
    Public Overloads Sub TransferDataToObject()
        For Each _rch As ReportControlHandler In _handlers
            _rch.TransferDataToObject()
        Next
    End Sub
    Public Overloads Sub TransferDataToObject(ByVal control As Control)
        For Each _rch As ReportControlHandler In _handlers
            If _rch.Control Is control Then
                _rch.TransferDataToObject()
                Exit For
            End If
        Next
    End Sub
End Class
