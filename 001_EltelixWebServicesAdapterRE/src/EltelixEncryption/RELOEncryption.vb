' Reads two single values from dbo.GENERAL_INFORMATION_CM and caches each per database: the RADIX
' column, returned by GetEncryptionKey, and CurrentDBVersion, returned as an integer by
' GetDBVersion. Both public methods build a cache key from the context's DSN plus a suffix and
' return the cached string if it is non-empty. Otherwise they query the database through the
' matching private fetch method and store the result.
Imports System
Imports System.Linq
Imports Eltelix.WebServices.Common
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.WebServices.DTO.ClientFramework

Namespace EltelixEncryption
  Friend Class RELOEncryption

    Public Function GetEncryptionKey(context As REContext) As String

      Dim radix As String = Nothing

      ' The DSN prefix keeps values from different databases apart in the shared cache.
      Dim cacheKey As String = context.GetDsn() & "_encryptionKey"
      radix = Caching.Cache.Get(Of String)(cacheKey)

      ' An empty string from the database is cached too but fails this check, so the next call
      ' queries again.
      If String.IsNullOrEmpty(radix) Then
        radix = FetchRadixFromDatabase(context)
        Caching.Cache.Add(cacheKey, radix)
      End If

      Return radix

    End Function

    Public Function GetDBVersion(context As REContext) As Integer
      Dim dbVersion As String = Nothing

      Dim cacheKey As String = context.GetDsn() & "_currentdbversion"
      dbVersion = Caching.Cache.Get(Of String)(cacheKey)

      If String.IsNullOrEmpty(dbVersion) Then
        dbVersion = FetchDbVersionFromDatabase(context)
        Caching.Cache.Add(cacheKey, dbVersion)
      End If

      ' An empty result, from a NULL column or a missing row, makes Convert.ToInt32 throw
      ' FormatException.
      Return Convert.ToInt32(dbVersion)
    End Function

    Private Function FetchRadixFromDatabase(context As REContext) As String

      Dim result As String = ""
      Using c As SqlConnection = context.GetDatabaseConnection()
        Using cmd As SqlCommand = c.CreateCommand()
          cmd.CommandType = System.Data.CommandType.Text
          cmd.CommandText = "SELECT RADIX  FROM dbo.GENERAL_INFORMATION_CM"
          ' ExecuteScalar reads the first column of the first row; no rows gives Nothing and a
          ' NULL column gives DBNull, and both leave the result empty.
          Dim o As Object = cmd.ExecuteScalar()
          If o IsNot Nothing AndAlso Not System.DBNull.Value.Equals(o) Then
            result = o.ToString()
          End If

        End Using

      End Using
      Return result
    End Function

    Private Function FetchDbVersionFromDatabase(context As REContext) As String

      Dim result As String = ""
      Using c As SqlConnection = context.GetDatabaseConnection()
        Using cmd As SqlCommand = c.CreateCommand()
          cmd.CommandType = System.Data.CommandType.Text
          cmd.CommandText = "SELECT CurrentDBVersion FROM dbo.GENERAL_INFORMATION_CM"
          Dim o As Object = cmd.ExecuteScalar()
          If o IsNot Nothing AndAlso Not System.DBNull.Value.Equals(o) Then
            result = o.ToString()
          End If

        End Using

      End Using
      Return result
    End Function
  End Class
End Namespace
