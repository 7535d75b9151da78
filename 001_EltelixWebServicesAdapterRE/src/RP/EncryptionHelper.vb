' Reads two per-database values, the current database version and the stored encryption key, and
' decrypts strings with that key. Each public getter first looks in the shared cache under the DSN
' plus a suffix. Only on a miss does it query dbo.GENERAL_INFORMATION_CM through the context's
' connection and store the result. Decryption has two stages: the stored key is itself decrypted
' by a default provider, and the output keys a second provider that decrypts the value.
Namespace RP
    Friend Class EncryptionHelper

        Public Function GetDBVersion(ByVal context As REContext) As String
            Dim dsn = context.GetDsn()
            Dim dbVersion As String = Eltelix.Mobile.Common.Caching.Cache.Get(Of String)(dsn + "_currentdbversion")
            ' A null or empty cached value counts as a miss, so a database that returns no version
            ' is queried again on every call.
            If String.IsNullOrEmpty(dbVersion) Then
                dbVersion = FetchDbVersionFromDatabase(context)
                Eltelix.Mobile.Common.Caching.Cache.Add(dsn + "_currentdbversion", dbVersion)
            End If
            Return dbVersion
        End Function

        Private Function FetchDbVersionFromDatabase(ByVal context As REContext) As String
            Dim v = ""
            Using conn = context.GetDatabaseConnection()
                Using cmd = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "SELECT CurrentDBVersion FROM dbo.GENERAL_INFORMATION_CM"
                    Dim o = cmd.ExecuteScalar()
                    ' A missing row or NULL column leaves the result as an empty string rather
                    ' than Nothing.
                    If o IsNot Nothing AndAlso Not DBNull.Value.Equals(o) Then
                        v = o.ToString()
                    End If
                End Using
            End Using
            Return v
        End Function

        Public Function GetEncryptionKey(ByVal context As REContext) As String
            Dim dsn = context.GetDsn()
            Dim encryptionKey As String = Eltelix.Mobile.Common.Caching.Cache.Get(Of String)(dsn + "_encryptionKey")
            If String.IsNullOrEmpty(encryptionKey) Then
                encryptionKey = FetchRadixFromDatabase(context)
                Eltelix.Mobile.Common.Caching.Cache.Add(dsn + "_encryptionKey", encryptionKey)
            End If
            Return encryptionKey
        End Function


        Private Function FetchRadixFromDatabase(ByVal context As REContext) As String
            Dim v = ""
            Using conn = context.GetDatabaseConnection()
                Using cmd = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "SELECT RADIX  FROM dbo.GENERAL_INFORMATION_CM"
                    Dim o = cmd.ExecuteScalar()
                    If o IsNot Nothing AndAlso Not DBNull.Value.Equals(o) Then
                        v = o.ToString()
                    End If
                End Using
            End Using
            Return v
        End Function

        ''' <summary>
        ''' Null or empty input returns Nothing without building any provider.
        ''' </summary>
        Public Function DecryptString(ByVal value As String, ByVal encryptedKey As String) As String
            If String.IsNullOrEmpty(value) Then
                Return Nothing
            End If

            Dim result As String = GetEncryptionProvider(encryptedKey).Decrypt(value)
            Return result
        End Function

        Private Function GetEncryptionProvider(ByVal encryptedKey As String) As Eltelix.Encryption.SymmetricEncryptionProvider
            ' The key passed in is decrypted first by a provider with no key argument, and its
            ' plaintext becomes the key of the returned provider.
            Dim decryptKey = New Eltelix.Encryption.SymmetricEncryptionProvider().Decrypt(encryptedKey)
            Dim e = New Eltelix.Encryption.SymmetricEncryptionProvider(decryptKey)
            Return e
        End Function
    End Class
End Namespace
