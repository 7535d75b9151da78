' Reads lookup data for the current RE API session: static and user-defined code table entries,
' currency formatting, and field default sets. Every public method returns an empty result, or
' Nothing for number formats, when REContext is Nothing. Code table entries come from one of three
' sources: a COM CCodeTablesServer created and torn down per call, the shared CodeTablesServer, or
' parameterised SQL run through PopulateListFromSql on a connection from REContext. Number formats
' are cached per user, so the database is read only on the first call for each user key.
Imports Eltelix.PIA.RE7.BBREAPI

Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports System.Data.SqlClient

Friend NotInheritable Class CommonRequest
    Inherits RequestBase

    ''' <summary>
    ''' Only active entries of the given code table are selected, in SEQUENCE order. Column 0 is the
    ''' ID and column 1 the description, which is the order the reader lambda in
    ''' GetCodeTableEntriesEx depends on.
    ''' </summary>
    Private Const GetTableEntriesSql As String = "select TABLEENTRIESID, LONGDESCRIPTION from dbo.TABLEENTRIES where (ACTIVE = -1) and (CODETABLESID = @CODETABLESID) order by SEQUENCE"
    Private Const DefaultSetSql As String = "select FieldDefaultSetsId, Name from dbo.FieldDefaultSets where SetType = @SETTYPE order by Name"
    ''' <summary>
    ''' Joins the general information row to its country's codes. GetNumberFormatInfo maps the five
    ''' columns by position, so reordering them here would mix up the currency properties.
    ''' </summary>
    Private ReadOnly CurrencyInfoSql As String = "select COUNTRY_CODES.DECIMAL_DIGITS " _
                                               & ", COUNTRY_CODES.DECIMAL_SEPARATOR , COUNTRY_CODES.THOUSAND_SEPARATOR " _
                                               & ", COUNTRY_CODES.PLACEMENT , COUNTRY_CODES.SYMBOL " _
                                               & "from dbo.GENERAL_INFORMATION inner join dbo.COUNTRY_CODES on GENERAL_INFORMATION.COUNTRY = COUNTRY_CODES.COUNTRYCODESID"

    Public Sub New(credentials As ContextCredentials)
        MyBase.New(credentials)
    End Sub

#Region " Code Tables "
    ''' <summary>
    ''' Returns display texts only, without their IDs. A fresh COM server is initialised against the
    ''' session for each call, and the Finally block closes it down and releases it even if a
    ''' translation throws.
    ''' </summary>
    Public Function GetStaticCodeTableEntries(ByVal tableNumber As EStaticTableNumbers) As [String]()
        Dim result As New List(Of [String])()

        If REContext IsNot Nothing Then

            Dim codeTableServer As New CCodeTablesServer()

            Try
                codeTableServer.Init(REContext.ApiSessionContext)

                ' The item data array holds the IDs of the static table. Each ID is translated to
                ' its text, and the results keep the array's order.
                For Each id As Integer In CType(codeTableServer.StaticGetItemDataArray(tableNumber), Array)
                    result.Add(codeTableServer.StaticTableTranslation(tableNumber, id))
                Next
            Finally
                codeTableServer.CloseDown()
                ReleaseComObject(codeTableServer)
            End Try

        End If

        Return result.ToArray()
    End Function

    ''' <summary>
    ''' Unlike GetStaticCodeTableEntries, this uses the CodeTablesServer instance rather than
    ''' creating its own, so it neither initialises nor releases a server, and it keeps each ID with
    ''' its name.
    ''' </summary>
    Public Function GetStaticCodeTableEntriesEx(ByVal tableNumber As EStaticTableNumbers) As List(Of TableEntry)
        Dim result As New List(Of TableEntry)()

        If REContext IsNot Nothing Then

            For Each id As Integer In CType(CodeTablesServer.StaticGetItemDataArray(tableNumber), Array)
                result.Add(New TableEntry() With {
                    .ID = id,
                    .Name = CodeTablesServer.StaticTableTranslation(tableNumber, id)
                })
            Next

        End If

        Return result
    End Function

    Public Function GetCodeTableEntries(ByVal tableNumber As ECodeTableNumbers) As [String]()
        Dim result As New List(Of [String])()

        If REContext IsNot Nothing Then

            Dim codeTableServer As New CCodeTablesServer()

            Try
                codeTableServer.Init(REContext.ApiSessionContext)
                ' The data comes back as a two-dimensional array, and the text is read from index
                ' 1 of the first dimension. Entries whose text is empty are skipped.
                Dim values As [Object](,) = CType(codeTableServer.CodeTableGetDataArray(tableNumber, False, True), [Object](,))

                ' Length counts every element, so halving it gives the number of entries when the
                ' first dimension has two slots. For example, a 2x3 array has Length 6, 6 \ 2 = 3,
                ' and i runs from 0 to 2.
                For i As Integer = 0 To (values.Length \ 2) - 1
                    Dim column As [String] = values(1, i).ToString()
                    If Not [String].IsNullOrEmpty(column) Then
                        result.Add(column)
                    End If
                Next
            Finally
                codeTableServer.CloseDown()
                ReleaseComObject(codeTableServer)
            End Try

        End If

        Return result.ToArray()
    End Function

    Public Function GetCodeTableEntriesEx(ByVal tableNumber As ECodeTableNumbers) As List(Of TableEntry)
        Dim result As New List(Of TableEntry)()

        If REContext IsNot Nothing Then
            ' The enum value is sent as @CODETABLESID, so the enum's numeric values must match
            ' CODETABLESID keys in the database.
            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()

                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = GetTableEntriesSql
                    command.Parameters.AddWithValue("@CODETABLESID", tableNumber)
                    PopulateListFromSql(connection, command, result, 500, Function(reader As SqlDataReader)
                                                                              Return New TableEntry() With {
                                                                               .ID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value,
                                                                               .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                                                           }
                                                                          End Function)
                End Using
            End Using

        End If

        Return result
    End Function
#End Region

#Region " Number Format Info "
    Public Function GetNumberFormatInfo() As NumberFormatInfo
        ' The key combines a fixed prefix with the user credentials key, so each user's formats
        ' are cached separately.
        Dim cacheKey As String = "NumberFormatInfo;" & _credentials.UserCredentials.Key
        Dim result As NumberFormatInfo = Caching.Cache.[Get](Of NumberFormatInfo)(cacheKey)

        ' A cache hit skips the database entirely. With no cached entry and no REContext, the
        ' method returns Nothing.
        If result Is Nothing AndAlso REContext IsNot Nothing Then
            result = New NumberFormatInfo()

            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()

                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = CurrencyInfoSql
                    Using reader As SqlDataReader = command.ExecuteReader()

                        ' If the query returns no row, the new NumberFormatInfo keeps its default
                        ' values and is still cached.
                        If reader.Read() Then
                            result.CurrencyDecimalDigits = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                            result.CurrencyDecimalSeparator = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                            result.CurrencyGroupSeparator = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                            ' PLACEMENT is assigned directly as CurrencyPositivePattern, which
                            ' .NET accepts only in the range 0 to 3. Any other stored value makes
                            ' the setter throw ArgumentOutOfRangeException.
                            result.CurrencyPositivePattern = ConvertDatabaseValue(Of Integer)(reader.GetValue(3))
                            result.CurrencySymbol = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                        End If
                    End Using
                End Using
            End Using

            ' The result is stored after the connection is disposed, and later calls for the same
            ' user return this same instance.
            Caching.Cache.Add(cacheKey, result)
        End If

        Return result
    End Function
#End Region

#Region " Default Sets "

    ''' <summary>
    ''' Lists the default sets of one set type, ordered by name, through the same SQL helper that
    ''' GetCodeTableEntriesEx uses.
    ''' </summary>
    Public Function GetDefaultSets(ByVal type As EBBFieldDefaultSetTypes) As List(Of DefaultSet)
        Dim result As New List(Of DefaultSet)()

        If REContext IsNot Nothing Then
            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()

                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = DefaultSetSql
                    command.Parameters.AddWithValue("@SETTYPE", type)

                    PopulateListFromSql(connection, command, result, 100, Function(reader As SqlDataReader)
                                                                              ' The ID is converted as a plain Integer and then
                                                                              ' wrapped in Integer?, whereas GetCodeTableEntriesEx
                                                                              ' converts to Integer? and unwraps it with .Value.
                                                                              Return New DefaultSet() With {
                                                                                .DefaultSetID = New Integer?(ConvertDatabaseValue(Of Integer)(reader.GetValue(0))),
                                                                                .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                                                        }
                                                                          End Function)
                End Using
            End Using
        End If

        Return result
    End Function

#End Region

End Class
