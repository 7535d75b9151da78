' Reads attribute type definitions from a SQL database and maintains the table that marks which of
' them are mapped. GetMappedAttributeTypes serves the mapped list from a cache entry that is keyed
' per context, and queries the database only when that entry is missing. SetAttributeTypeMapping
' rewrites the mapping table, removes the cached list and reloads it, then raises a per-context
' dirty flag. The next cache hit in GetMappedAttributeTypes clears that flag again, so the flag
' stays true only until a cached read is served.
Imports System.Data.SqlClient
Imports Eltelix.WebServices.Adapter.Common
Imports REDTO = Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.Common.Caching
Imports Eltelix.WebServices.DTO

Namespace LO

	Friend NotInheritable Class AttributeRequest
		Inherits RequestBase

		''' <summary>
		''' Both keys are appended to REContext.GetCacheKey, so each context keeps its own list and
		''' its own flag.
		''' </summary>
		Friend Const MappedAttributeTypesCacheKey As String = "MappedAttributeTypes"
		Friend Const MappedAttributeTypesCacheIsDirtyKey As String = "MappedAttributeTypesAreDirty"

		Public Sub New(ByVal credentials As UserCredentials)
			MyBase.New(credentials)
		End Sub

		''' <summary>
		''' A recordType of zero or less applies no record type filter, so active unique attributes
		''' of every record type are returned. Without a context the list comes back empty.
		''' </summary>
		Public Function GetAttributeTypes(ByVal recordType As REDTO.AttributeRecordType) As List(Of REDTO.AttributeType)

			Dim results As New List(Of REDTO.AttributeType)

			If Me.REContext IsNot Nothing Then

				Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()

					Using command As SqlCommand = connection.CreateCommand()

						command.CommandType = CommandType.Text
						command.CommandText = "select AttributeTypesID, Description, TypeOfData " & _
							"from AttributeTypes (nolock) " & _
							"where Active = -1 " & _
								"and MustBeUnique = -1 " & _
								"and TypeOfData not in (7, 8) "  'Exclude byte[] and LookupTable attributes

						If recordType > 0 Then
							command.CommandText &= " and RecordType = @RECORDTYPE "
							command.Parameters.AddWithValue("@RECORDTYPE", recordType)
						End If

						command.CommandText &= " order by RecordType, Sequence "

						Using reader As SqlDataReader = command.ExecuteReader()
							While reader.Read()
								' Columns are read by position, in the order of the select list.
								' RecordType is not selected here, so it stays unset on each
								' result.
								results.Add(New REDTO.AttributeType() With {.ID = Utility.ConvertDatabaseValue(Of Int32)(reader.GetValue(0)), .Name = Utility.ConvertDatabaseValue(Of String)(reader.GetValue(1)), .DataType = Utility.ConvertDatabaseValue(Of REDTO.AttributeDataType)(reader.GetValue(2))})
							End While
						End Using
					End Using
				End Using
			End If

			Return results

		End Function


		''' <summary>
		''' Get the list of attribute types that are used by the Luminate Online application
		''' </summary>
		Friend Function GetMappedAttributeTypes() As List(Of REDTO.AttributeType)
			Dim results As List(Of REDTO.AttributeType) = Cache.Get(Of List(Of REDTO.AttributeType))(Me.REContext.GetCacheKey & MappedAttributeTypesCacheKey)
			If results IsNot Nothing Then
				' A cache hit marks the cached list as no longer dirty.
				Cache.Add(Me.REContext.GetCacheKey & MappedAttributeTypesCacheIsDirtyKey, False, True)
				Return results
			End If
			results = New List(Of REDTO.AttributeType)

			If Me.REContext IsNot Nothing Then
				Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()
					Using command As SqlCommand = connection.CreateCommand()
						command.CommandType = CommandType.Text
						command.CommandText = "select AttributeTypes.AttributeTypesID, AttributeTypes.Description, AttributeTypes.RecordType, AttributeTypes.TypeOfData " & _
							"from dbo.LuminateAttributeType (nolock) " & _
							"inner join dbo.AttributeTypes (nolock) " & _
							"on AttributeTypes.AttributeTypesID = LuminateAttributeType.AttributeTypesID "

						Using reader As SqlDataReader = command.ExecuteReader()
							While reader.Read()
								' This query selects RecordType, so ordinals 0 to 3 fill all four
								' properties.
								results.Add(New REDTO.AttributeType() With {.ID = ConvertDatabaseValue(Of Int32)(reader.GetValue(0)), .Name = ConvertDatabaseValue(Of String)(reader.GetValue(1)), .RecordType = ConvertDatabaseValue(Of REDTO.AttributeRecordType)(reader.GetValue(2)), .DataType = ConvertDatabaseValue(Of REDTO.AttributeDataType)(reader.GetValue(3))})
							End While
						End Using
					End Using
				End Using
			End If
			' An empty result is cached too, so later calls return it without querying the
			' database.
			Cache.Add(Me.REContext.GetCacheKey & MappedAttributeTypesCacheKey, results, True)
			Return results
		End Function

		Public Function SetAttributeTypeMapping(ByVal attributeTypeIds As List(Of Integer)) As ServiceCallResponse

			Dim response As New ServiceCallResponse()

			If Me.REContext IsNot Nothing Then
				Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()
					Using command As SqlCommand = connection.CreateCommand()
						command.CommandType = CommandType.Text
						' The whole mapping is replaced, so the existing rows are cleared before
						' any new ones are inserted.
						command.CommandText = "truncate table dbo.LuminateAttributeType"
						command.ExecuteNonQuery()
					End Using
					Cache.Remove(Of List(Of REDTO.AttributeType))(Me.REContext.GetCacheKey & MappedAttributeTypesCacheKey)
					' With no ids the join would produce "values ()", so the insert is skipped.
					' For example, ids {3, 7} produce "values (3),(7)".
					If attributeTypeIds.Count > 0 Then
						Using command As SqlCommand = connection.CreateCommand()
							command.CommandType = CommandType.Text
							command.CommandText = "insert into dbo.LuminateAttributeType (AttributeTypesId) " & _
								"values (" & String.Join("),(", attributeTypeIds.ToArray()) & ")"
							command.ExecuteNonQuery()
						End Using
					End If
					' The cached list was removed above, so this call misses the cache, reloads
					' from the database and caches the new mapping.
					Call GetMappedAttributeTypes()
					Cache.Add(Me.REContext.GetCacheKey & MappedAttributeTypesCacheIsDirtyKey, True, True)
				End Using
				response.Message = String.Empty
				' ReturnCode is set to 1 only when a context exists. Otherwise the default
				' response is returned.
				response.ReturnCode = 1
			End If

			Return response

		End Function

	End Class

End Namespace
