' ValidateObj checks every property of an object against its validation attributes. On any failure
' it throws one ArgumentException whose message joins all error messages with commas; a valid
' object returns silently.
Imports System.ComponentModel.DataAnnotations
Friend Module ValidationExtensions

  Public Sub ValidateObj(dataObject As Object)
    Dim results As New List(Of ValidationResult)
    If Not Validator.TryValidateObject(dataObject, New ValidationContext(dataObject, Nothing, Nothing), results, True) Then
      Dim message As String = ""
      For Each err As ValidationResult In results
        If Len(message) > 0 Then
          message &= ", " & err.ErrorMessage
        Else
          message = err.ErrorMessage
        End If
      Next
      Throw New ArgumentException(message)
    End If
  End Sub

End Module
