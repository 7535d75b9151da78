' Validates the attributed value as an object in its own right, checking all of its properties. It
' returns one error that joins every message with commas, or Nothing when the value is valid.
Imports System.ComponentModel.DataAnnotations

Friend NotInheritable Class ValidateObjectAttribute
  Inherits ValidationAttribute

  Protected Overrides Function IsValid(ByVal value As Object, ByVal ctx As ValidationContext) As ValidationResult

    Dim vrs As New List(Of ValidationResult)

    If Not Validator.TryValidateObject(value, New ValidationContext(value, Nothing, Nothing), vrs, True) Then
      Dim errorList As New List(Of String)

      For Each vr In vrs
        errorList.Add(vr.ErrorMessage)
      Next
      Return New ValidationResult(String.Join(", ", errorList))

    End If
    Return Nothing
  End Function
End Class
