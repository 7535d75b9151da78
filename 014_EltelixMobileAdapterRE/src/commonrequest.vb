' Reads lookup data for the adapter. Code-table entry lists come from a COM code-tables server
' bound to the session's API context. Currency formatting is read by SQL from the
' general-information row and its country, then cached per credential key. Each method needs an RE
' context from the base request. Without one, the list methods return empty arrays and the
' number-format lookup returns whatever the cache holds, or Nothing.
Imports Eltelix.Mobile.Common.Caching

Friend NotInheritable Class CommonRequest : Inherits Adapter.RE.RequestBase

    ''' <summary>
    ''' Joins the general-information row to its country's code row. The column order here must
    ''' match the ordinals 0 to 4 that GetNumberFormatInfo reads.
    ''' </summary>
    Private ReadOnly CurrencyInfoSql As String = _
        "select COUNTRY_CODES.DECIMAL_DIGITS " & _
        ", COUNTRY_CODES.DECIMAL_SEPARATOR " & _
        ", COUNTRY_CODES.THOUSAND_SEPARATOR " & _
        ", COUNTRY_CODES.PLACEMENT " & _
        ", COUNTRY_CODES.SYMBOL " & _
        "from dbo.GENERAL_INFORMATION " & _
        "inner join dbo.COUNTRY_CODES on GENERAL_INFORMATION.COUNTRY = COUNTRY_CODES.COUNTRYCODESID"

    Public Sub New(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials)
        MyBase.New(credentials)
    End Sub

    Public Function GetStaticCodeTableEntries(ByVal tableNumber As Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers) As String()
        Dim staticTables = New List(Of String)()
        If MyBase.REContext IsNot Nothing Then
            Dim codeTablesServer As CCodeTablesServer = New CCodeTablesServerClass()
            Try
                codeTablesServer.Init(MyBase.REContext.ApiSessionContext)
                ' Each array element is an item number that is translated back to its display
                ' text. The Finally block closes and releases the COM server even if a call
                ' throws.
                Dim items = DirectCast(codeTablesServer.StaticGetItemDataArray(tableNumber), System.Array)
                For Each itemNumber As Integer In items
                    staticTables.Add(codeTablesServer.StaticTableTranslation(tableNumber, itemNumber))
                Next
            Finally
                codeTablesServer.CloseDown()
                ReleaseComObject(codeTablesServer)
            End Try
        End If

        Return staticTables.ToArray()
    End Function

    Public Function GetCodeTableEntries(ByVal tableNumber As Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers) As String()
        Dim codes = New List(Of String)()
        If MyBase.REContext IsNot Nothing Then
            Dim codeTablesServer As CCodeTablesServer = New CCodeTablesServerClass()
            Try
                codeTablesServer.Init(MyBase.REContext.ApiSessionContext)
                Dim values = DirectCast(codeTablesServer.CodeTableGetDataArray(tableNumber, False, True), Object(,))
                ' The data array is two-dimensional with two rows in the first dimension, so half
                ' its length is the column count. With six elements, tableRow runs 0 to 2 and
                ' reads the description in row 1 of each column, skipping empty ones.
                For tableRow = 0 To values.Length \ 2 - 1
                    Dim codeDescription = values(1, tableRow).ToString()
                    If (Not String.IsNullOrEmpty(codeDescription)) Then codes.Add(codeDescription)
                Next
            Finally
                codeTablesServer.CloseDown()
                ReleaseComObject(codeTablesServer)
            End Try
        End If

        Return codes.ToArray()
    End Function

    Public Function GetNumberFormatInfo() As Eltelix.Mobile.DTO.NumberFormatInfo
        Dim key = "NumberFormatInfo;" & _credentials.Key
        Dim formatInfo = Cache.Get(Of Eltelix.Mobile.DTO.NumberFormatInfo)(key)

        If formatInfo Is Nothing AndAlso MyBase.REContext IsNot Nothing Then
            formatInfo = New Eltelix.Mobile.DTO.NumberFormatInfo()
            Using connection = MyBase.REContext.GetDatabaseConnection()
                Using command = connection.CreateCommand()
                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = CurrencyInfoSql
                    Using reader = command.ExecuteReader()
                        If reader.Read() Then
                            formatInfo.CurrencyDecimalDigits = MyBase.ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                            formatInfo.CurrencyDecimalSeparator = MyBase.ConvertDatabaseValue(Of String)(reader.GetValue(1))
                            formatInfo.CurrencyGroupSeparator = MyBase.ConvertDatabaseValue(Of String)(reader.GetValue(2))
                            formatInfo.CurrencyPositivePattern = MyBase.ConvertDatabaseValue(Of Integer)(reader.GetValue(3))
                            formatInfo.CurrencySymbol = MyBase.ConvertDatabaseValue(Of String)(reader.GetValue(4))
                        End If
                    End Using
                End Using
            End Using
            ' The object is cached even when the query returns no row. Later calls with the same
            ' key then get the default values without touching the database.
            Cache.Add(key, formatInfo)
        End If

        Return formatInfo
    End Function
End Class
