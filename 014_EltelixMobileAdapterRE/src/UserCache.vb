' Holds per-user cached data: SQL statements keyed by string and a single UserSecurity instance
' created with the cache.
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Friend Class UserCache

    Dim _cachedSql As New Dictionary(Of String, String)
    Dim _userSecurity As New UserSecurity

    Public ReadOnly Property Security() As UserSecurity
        Get
            Return _userSecurity
        End Get
    End Property

    Default Public Property SqlStatement(ByVal key As String) As String
        Get
            Dim sql As String = Nothing
            ' A missing key yields Nothing rather than throwing. The setter adds or overwrites the
            ' entry and stores a Nothing value as given.
            If _cachedSql.ContainsKey(key) Then
                sql = _cachedSql(key)
            End If
            Return sql
        End Get
        Set(ByVal Value As String)
            _cachedSql.Item(key) = Value
        End Set
    End Property

End Class
