Imports System.Globalization

Namespace LO

    Partial Public Class ConstituentProcessor

        ''' <summary>
        ''' Links the saved constituent to its LO record: the LuminateID goes through
        ''' USP_LUMINATE_SETLUMINATEID, which sets it only while the record has none. It runs on the
        ''' session's own connection, inside the transaction the record was saved in; both values
        ''' are integers.
        ''' </summary>
        Private Sub UpdateLuminateRecordFields()
            Dim luminateId As Integer
            If ConstituentID > 0 AndAlso Integer.TryParse(Transaction.LuminateID, luminateId) AndAlso luminateId > 0 Then
                Dim superData As Object = SessionContext.SuperData(REContext.SDLICKEY)
                superData.ExecuteSQLStatement(String.Format(CultureInfo.InvariantCulture, "exec dbo.USP_LUMINATE_SETLUMINATEID @RECORDID = {0}, @LUMINATEID = N'{1}'", ConstituentID, luminateId))
            End If
        End Sub

        Private Sub ReleaseComObject(ByVal obj As Object)
            ComHelper.ReleaseComObject(obj)
        End Sub

    End Class

End Namespace
