' Supplies the phone-type variant of the table-entry mapping request: its overrides give the base
' class the cache key, code table id, mapping table name and an extra row filter, and its public
' methods forward to the base GetMappings and SetTableEntryMappings. The shared helpers look up
' the same cache key, built from the context's key plus a fixed suffix, and GetMappedEntries
' creates a short-lived request only on a cache miss.
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.Common.Caching

Namespace LO

    Friend NotInheritable Class PhoneRequest
        Inherits TableEntryMappingRequest

        ''' <summary>
        ''' This suffix is appended to REContext.GetCacheKey in CachedValuesKey and in both shared
        ''' methods; all three must build the same key or cache lookups will miss.
        ''' </summary>
        Private Const MyCachedValuesKey As String = "LuminatePhoneTypeMappingCacheKey"
        Private Const TableName As String = "LuminatePhoneTypeMapping"
        ''' <summary>
        ''' Limits the table entries considered to the three listed PHONETYPE values.
        ''' </summary>
        Private Const PhoneTypeFilter As String = "TABLEENTRIES.PHONETYPE in (1,2,5)"

        Protected Friend Overrides ReadOnly Property CachedValuesKey As String
            Get
                Return REContext.GetCacheKey & MyCachedValuesKey
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property CodeTablesId As Integer
            Get
                Return 5014
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property MappingTableName As String
            Get
                Return TableName
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property AdditionalFilter As String
            Get
                Return PhoneTypeFilter
            End Get
        End Property

        Public Sub New(ByVal credentials As UserCredentials)
            MyBase.New(credentials)
        End Sub

        Public Function GetPhoneTypes() As List(Of DTO.RE.LO.TableEntryMapping)
            Return GetMappings()
        End Function

        ''' <summary>
        ''' Rejects Nothing before anything reaches the base class; an empty list is passed through
        ''' as is.
        ''' </summary>
        Public Function SetPhoneTypeMappings(ByVal phoneTypes As List(Of DTO.RE.LO.TableEntryMapping)) As ServiceCallResponse
            If phoneTypes Is Nothing Then
                Throw New ArgumentNullException("phoneTypes")
            End If
            Return SetTableEntryMappings(phoneTypes)
        End Function

        ''' <summary>
        ''' A cache hit returns the cached list without creating a request; on a miss, a request is
        ''' built from creds and disposed by Using after its entries are read.
        ''' </summary>
        Friend Overloads Shared Function GetMappedEntries(ByVal reContext As REContext, ByVal creds As UserCredentials) As List(Of Eltelix.WebServices.DTO.RE.LO.TableEntryMapping)
            Dim entries As List(Of Eltelix.WebServices.DTO.RE.LO.TableEntryMapping) = _
                Cache.Get(Of List(Of Eltelix.WebServices.DTO.RE.LO.TableEntryMapping))(reContext.GetCacheKey & MyCachedValuesKey)
            If entries Is Nothing Then
                Using req As New PhoneRequest(creds)
                    entries = req.GetMappedEntries
                End Using
            End If
            Return entries
        End Function

        ''' <summary>
        ''' Only reports whether the cache currently holds a list under this context's key; it loads
        ''' nothing.
        ''' </summary>
        Friend Shared Function MappingsHaveBeenLoaded(ByVal reContext As REContext) As Boolean
            Return Cache.Get(Of List(Of Eltelix.WebServices.DTO.RE.LO.TableEntryMapping))(reContext.GetCacheKey & MyCachedValuesKey) IsNot Nothing
        End Function

    End Class

End Namespace
