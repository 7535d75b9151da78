''' <summary>
''' Cache information for a user
''' </summary>
Friend Class UserCache
   ''' <summary>
   ''' IDs that are mapped by different applications
   ''' </summary>
   Private _idMappings As New Dictionary(Of String, Dictionary(Of Integer, Integer))()

   ''' <summary>
   ''' Information about what security the user has
   ''' </summary>
   Private _userSecurity As New UserSecurity()

   ''' <summary>
   ''' Cache the Sql statements
   ''' </summary>
   Private _cachedSql As New Dictionary(Of String, String)()

   ''' <summary>
   ''' Get or set mapped IDs
   ''' </summary>
   ''' <param name="key"></param>
   ''' <param name="id"></param>
   ''' <value>If the key doesn't exist, returns the id, otherwise the mapped value</value>
   Default Public Property IDMapping(key As String, id As Integer) As Integer
      Get
         ' An unknown key or id returns the id itself, so unmapped ids pass through unchanged.
         If _idMappings.ContainsKey(key) Then
            Dim temp As Dictionary(Of Integer, Integer) = _idMappings(key)
            If temp IsNot Nothing AndAlso temp.ContainsKey(id) Then
               Return temp(id)
            End If
         End If
         Return id
      End Get
      Set
         Dim temp As Dictionary(Of Integer, Integer)
         If _idMappings.ContainsKey(key) Then
            temp = _idMappings(key)
         Else
            ' Each key's inner map is created on its first set.
            temp = New Dictionary(Of Integer, Integer)()
            _idMappings(key) = temp
         End If

         temp(id) = value
      End Set
   End Property

   ''' <summary>
   ''' Get the user's security
   ''' </summary>
   ''' <value>UserSecurity for the user.</value>
   Public ReadOnly Property Security() As UserSecurity
      Get
         Return _userSecurity
      End Get
   End Property

   ''' <summary>
   ''' Get or set the SQL statement
   ''' </summary>
   ''' <param name="key">Name of the SQL statement</param>
   Public Property SqlStatement(key As String) As String
      Get
         ' A missing statement returns Nothing rather than throwing, so callers can test for
         ' Nothing before building and storing one.
         Dim result As String = Nothing
         If _cachedSql.ContainsKey(key) Then
            result = _cachedSql(key)
         End If

         Return result
      End Get
      Set
         _cachedSql(key) = value
      End Set
   End Property
End Class
