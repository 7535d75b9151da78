Friend Class NoNullBoolColumn
    Inherits System.Windows.Forms.DataGridBoolColumn

    Public Sub New()
    End Sub

    'Shows a null value as unchecked instead of the indeterminate state
    Protected Overrides Function GetColumnValueAtRow(ByVal lm As System.Windows.Forms.CurrencyManager, ByVal row As Integer) As Object
        Dim oNull As Object = Convert.DBNull
        ' Non-null cells pass through unchanged, and the base value is read a second time for
        ' them.
        If oNull.Equals(MyBase.GetColumnValueAtRow(lm, row)) Then
            Return False
        End If
        Return MyBase.GetColumnValueAtRow(lm, row)
    End Function

End Class
