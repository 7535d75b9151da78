' Manages email type mappings by giving TableEntryMappingRequest the code table id, entry filter,
' mapping table name and cache key it works with, and exposing get and set calls over its mapping
' methods. Shared helpers consult the cache first and only build a request when the cache holds no
' list.
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE.LO

Imports System
Imports Eltelix.PIA.RE7.LOData
Imports System.Collections.Generic
Imports Eltelix.PIA.RE7.ExportData
Imports Eltelix.PIA.Common
Imports System.ComponentModel
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Caching
Imports Eltelix.WebServices.Adapter.RE.LO.Data
Namespace LO
    Friend NotInheritable Class EmailRequest
        Inherits TableEntryMappingRequest

        ''' <summary>
        ''' Suffix joined to the REContext cache key, giving each context its own entry; the shared
        ''' methods below build the same key, so they must stay in step with CachedValuesKey.
        ''' </summary>
        Private Const MyCachedValuesKey As String = "LuminateEmailTypeMappingCacheKey"
        Private Const TableName As String = "LuminateEmailTypeMapping"
        ''' <summary>
        ''' Limits the code table entries to those whose PHONETYPE column equals 3.
        ''' </summary>
        Private Const PhoneTypeFilter As String = "TABLEENTRIES.PHONETYPE = 3"

        ''' <summary>
        ''' Returns the key for saving the email type mappings in the cache.
        ''' </summary>
        Protected Friend Overrides ReadOnly Property CachedValuesKey() As String
            Get
                Return Me.REContext.GetCacheKey() + MyCachedValuesKey
            End Get
        End Property
        ''' <summary>
        ''' Returns the code table id for email types.
        ''' </summary>
        Protected Friend Overrides ReadOnly Property CodeTablesId() As Integer
            Get
                Return 5014
            End Get
        End Property
        ''' <summary>
        ''' Returns the name of the table to store mappings in.
        ''' </summary>
        Protected Friend Overrides ReadOnly Property MappingTableName() As String
            Get
                Return TableName
            End Get
        End Property
        ''' <summary>
        ''' Returns a filter for limiting the code table entries retrieved
        ''' for use in email type mappings.
        ''' </summary>
        Protected Friend Overrides ReadOnly Property AdditionalFilter() As String
            Get
                Return PhoneTypeFilter
            End Get
        End Property

        Public Sub New(ByVal credentials As UserCredentials)
            MyBase.New(credentials)
        End Sub

        Public Function GetEmailTypes() As List(Of TableEntryMapping)
            Return MyBase.GetMappings()
        End Function
        Public Function SetEmailTypeMappings(ByVal emailTypes As List(Of TableEntryMapping)) As ServiceCallResponse
            ' Rejects a Nothing list before anything reaches the base call.
            If emailTypes Is Nothing Then Throw New ArgumentNullException("emailTypes")
            Return MyBase.SetTableEntryMappings(emailTypes)
        End Function

        ''' <summary>
        ''' Returns the cached list when present; on a miss it builds an EmailRequest from the given
        ''' credentials, asks it for the entries, and disposes it through Using.
        ''' </summary>
        Friend Shared Overloads Function GetMappedEntries(ByVal reContext As REContext, ByVal creds As UserCredentials) As List(Of TableEntryMapping)
            Dim returnValue As List(Of TableEntryMapping)

            returnValue = Cache.Get(Of List(Of TableEntryMapping))(reContext.GetCacheKey() + MyCachedValuesKey)
            If (returnValue Is Nothing) Then
                Using emailReq As New EmailRequest(creds)
                    returnValue = emailReq.GetMappedEntries()
                End Using
            End If
            Return returnValue
        End Function

        ''' <summary>
        ''' The True initial value is overwritten; the result only says whether the cache holds a
        ''' list under this context's key.
        ''' </summary>
        Friend Shared Function MappingsHaveBeenLoaded(ByVal reContext As REContext) As Boolean
            Dim returnValue As Boolean = True
            returnValue = Cache.Get(Of List(Of TableEntryMapping))(reContext.GetCacheKey() + MyCachedValuesKey) IsNot Nothing
            Return returnValue
        End Function


    End Class

End Namespace
