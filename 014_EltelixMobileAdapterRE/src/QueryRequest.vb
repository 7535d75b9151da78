Imports Eltelix.Mobile.DTO

Friend NotInheritable Class QueryRequest
    Inherits RequestBase

    Private ReadOnly MobileQuerySql As String

    Public Sub New(ByVal credentials As UserCredentials)
        MyBase.New(credentials)
        Me.MobileQuerySql = "select QUERIESID, NAME, DESCRIPTION, NUMRECORDS, QFORMAT " & _
            "from dbo.QUERIES2 where (CATEGORIESID = (select CATEGORIESID from dbo.QUERYCATEGORIES where NAME = 'Mobile')) " & _
            "and ((ADDEDBYID = @USERID) or (OTHERSEXECUTE = -1)) " & _
            "and (TYPE in (18,35,36,173))"
    End Sub

    ''' <summary>
    ''' A negative limit throws. A limit of 0 or anything above MaxNumberOfRecords is clamped to
    ''' that maximum, so 0 becomes MaxNumberOfRecords. Without a context or without query view
    ''' rights, the list comes back empty.
    ''' </summary>
    Public Function GetMobileQueries(ByVal limit As Integer) _
        As System.Collections.Generic.List(Of DTO.Query)

        If (limit < 0) Then
            Throw New ArgumentException("Invalid Limit argument: " & limit.ToString)
        ElseIf (limit = 0) Or (limit > Me.MaxNumberOfRecords) Then
            limit = Me.MaxNumberOfRecords
        End If

        Dim queries As System.Collections.Generic.List(Of Query) = New System.Collections.Generic.List(Of Query)()

        If (Me.REContext IsNot Nothing) Then
            If Me.REContext.Security.CanViewQueries Then
                Using sqlConnection As System.Data.SqlClient.SqlConnection = Me.REContext.GetDatabaseConnection
                    Using sqlCommand As System.Data.SqlClient.SqlCommand = sqlConnection.CreateCommand
                        sqlCommand.CommandType = System.Data.CommandType.Text
                        sqlCommand.CommandText = Me.MobileQuerySql
                        sqlCommand.Parameters.AddWithValue("@USERID", Me.REContext.UserId)

                        Me.PopulateListFromSql(Of Query)(sqlConnection, sqlCommand, queries, limit, AddressOf PopulateQuery)

                    End Using
                End Using
            End If
        End If

        Return queries
    End Function

    ''' <summary>
    ''' Column indexes 0 to 4 follow the select list order in MobileQuerySql, so the two must change
    ''' together. IsStatic is set from QFORMAT being equal to 2.
    ''' </summary>
    Private Function PopulateQuery(ByVal reader As System.Data.SqlClient.SqlDataReader) As DTO.Query
        Dim query As New Query()
        Dim queryFormat As Integer?

        query.QueryID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
        query.Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1))
        query.Description = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2))
        query.RecordCount = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(3))
        queryFormat = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(4))
        query.IsStatic = (queryFormat = 2)

        Return query
    End Function

End Class
