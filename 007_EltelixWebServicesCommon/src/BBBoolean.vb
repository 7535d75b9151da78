' Wraps an arbitrary value, such as a database field, as a Boolean plus an Exists flag recording
' whether the input was usable. The constructor settles both once, the read-only properties expose
' them, and TryConvert lets dynamic code cast the wrapper straight to Boolean.
Imports System.Dynamic

Public NotInheritable Class BBBoolean
    Inherits DynamicObject

    Sub New(booleanObject As Object)
        _exists = True

        If booleanObject Is Nothing Then
            _value = False
            _exists = False
        ElseIf booleanObject Is DBNull.Value Then
            _value = False
            _exists = False
        ElseIf TypeOf booleanObject Is Boolean Then
            _value = Convert.ToBoolean(booleanObject)
        ElseIf IsNumeric(booleanObject) Then
            Dim intBoolean = 0

            Try
                intBoolean = Convert.ToInt32(booleanObject)
                ' Only -1 counts as true, so 1 yields False with Exists still true; numeric text
                ' such as "-1" also lands in this branch.
                _value = (intBoolean = -1)
            Catch
                _value = False
                _exists = False
            End Try
        ElseIf TypeOf booleanObject Is String Then
            Try
                Dim stringBoolean As String

                stringBoolean = Convert.ToString(booleanObject)
                stringBoolean = stringBoolean.ToLower()
                ' The match ignores case; any other text gives False yet keeps Exists true.
                _value = (stringBoolean.Equals("yes") OrElse stringBoolean.Equals("true"))
            Catch
                _value = False
                _exists = False
            End Try
        Else
            _value = False
            _exists = False
        End If
    End Sub

    Public ReadOnly Property Value As Boolean
        Get
            Return _value
        End Get
    End Property

    Public ReadOnly Property Exists As Boolean
        Get
            Return _exists
        End Get
    End Property

    Private _value As Boolean
    Private _exists As Boolean

    Public Overrides Function TryConvert(binder As System.Dynamic.ConvertBinder, ByRef result As Object) As Boolean
        If binder.Type Is GetType(Boolean) Then
            result = _value
            Return True
        End If

        Return MyBase.TryConvert(binder, result)
    End Function
End Class
