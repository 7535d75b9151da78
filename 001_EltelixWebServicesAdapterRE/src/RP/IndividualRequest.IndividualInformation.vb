' Reads constituent name, address and personal details by building SQL through a query-object
' builder, running it on a connection from REContext, and mapping result columns by position into
' IndividualInformation objects. GetIndividualsInformation handles a batch of record IDs with a
' fixed field set. GetIndividualInformation loads one record, and its field set depends on the
' fullDetails flag. Both return an empty result when REContext is missing or viewing constituents
' is not permitted. The single-record path caches its generated SQL, binds the ID as a parameter,
' joins constituent code descriptions, and when dbVersion exceeds 51 decrypts birth dates and
' recomputes age.
Imports System.Text
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO.RE
Namespace RP
	Friend Partial NotInheritable Class IndividualRequest
		Inherits ConstituentRequest

		''' <summary>
		''' Given a list of record IDs, load the name and address.
		''' </summary>
		Public Function GetIndividualsInformation(ByVal individuals As List(Of Integer)) As List(Of Eltelix.WebServices.DTO.RE.RP.IndividualInformation)

			' Rejecting an empty list also protects the trim below, which would otherwise call
			' Remove with a start index of -2 and throw.
			If individuals.Count < 1 Then
				Throw New ArgumentException("System record ID list cannot be empty")
			End If

			' Builds the IN-list text, for example {12, 40, 7} gives "12, 40, 7, ", which the trim
			' turns into "12, 40, 7".
			Dim recordListBuilder = New StringBuilder()

			For Each individual In individuals
				recordListBuilder.Append(individual)
				recordListBuilder.Append(", ")
			Next individual

			' Trim last ", ".
			recordListBuilder.Remove(recordListBuilder.Length - 2, 2)

			' Returned empty when there is no context or no view permission; callers get no
			' exception in that case.
			Dim retval = New List(Of Eltelix.WebServices.DTO.RE.RP.IndividualInformation)()

			' AndAlso short-circuits, so Security is never read when REContext is Nothing.
			If Me.REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents Then

				Using cn = REContext.GetDatabaseConnection()
					Dim sql As String
					' Only the generated SQL string leaves this block; the query objects are
					' disposed before the command runs.
					Using requex = New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
						' The order of these fields fixes the column indexes the mapping lambda
						' reads: 0 record ID, 1 display name, 2 last, 3 first, 4 address block, 5
						' city, 6 zip, 7 state. Reordering here must be mirrored there.
						Dim selectFields = requex.SqlStmt.SelectFields
						With selectFields
							.add(bbREField.bbREFldConsRecordID)
							.add(bbREField.bbREFldConsDisplayName)
							.add(bbREField.bbREFldConsLastName)
							.add(bbREField.bbREFldConsFirstName)
							.add(bbREField.bbREFldConsAddressBlock)
							.add(bbREField.bbREFldConsCity)
							.add(bbREField.bbREFldConsZip)
							.add(bbREField.bbREFldConsState)

						End With
						' The field collection reference is released through ReleaseComObject as
						' soon as the fields are added.
						ReleaseComObject(selectFields)
						With requex.SqlStmt.FilterFields
							' The ID list is embedded in the filter as literal text rather than
							' bound as a parameter, so this SQL differs per call and is not
							' cached.
							.add(bbREField.bbREFldConsRecordID, bbSQLOperators.bbSQLInList, ESQLCompare.bbSQLEndParen, False, False, recordListBuilder.ToString())
						End With
						requex.QueryServer.SetPreference(Eltelix.PIA.RE7.REQUEX.PreferenceConst.PRECONST_SELECTBY_PRIMARY_OR_ALTERNATE_KEY, 0)
						sql = requex.GetSql()
					End Using
					Using cmd = cn.CreateCommand()
						cmd.CommandType = CommandType.Text
						cmd.CommandText = sql
						' The lambda turns one reader row into a DTO by column position, with
						' RE7RecordID read as a nullable Integer and all other columns as strings.
						PopulateListFromSql(cn, cmd, retval, 10000, Function(reader) _
							New Eltelix.WebServices.DTO.RE.RP.IndividualInformation() With {.RE7RecordID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)), .Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1)), .LastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2)), .FirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(3)), .AddressBlock = Me.ConvertDatabaseValue(Of String)(reader.GetValue(4)), .City = Me.ConvertDatabaseValue(Of String)(reader.GetValue(5)), .PostCode = Me.ConvertDatabaseValue(Of String)(reader.GetValue(6)), .StateAbbreviation = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7))})
					End Using
				End Using
			End If
			Return retval
		End Function


		''' <summary>
		''' Given a record ID, load an IndividualInformation object and return it.
		''' </summary>
		Public Function GetIndividualInformation(ByVal individualId As Integer, ByVal fullDetails As Boolean) As Eltelix.WebServices.DTO.RE.RP.IndividualInformation
			' Only negative IDs are rejected; zero passes and simply finds no row or returns the
			' empty object.
			If individualId < 0 Then
				Throw New ArgumentException(("Invalid individualId argument: " & individualId.ToString()))
			End If

			' Returned with default values when the context or the view permission is missing.
			Dim retval = New Eltelix.WebServices.DTO.RE.RP.IndividualInformation()

			If Me.REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituents Then
				Using cn = REContext.GetDatabaseConnection()

					' The key holds the context key and the detail flag but not the ID, so each
					' context has at most two cached statements, ending in "ByFullDetailsTrue" or
					' "ByFullDetailsFalse".
					Dim cacheKey = (REContext.GetCacheKey() & "GetIndividualInformation;")
					cacheKey &= "ByIndividualId"
					cacheKey &= "ByFullDetails"
					cacheKey &= fullDetails.ToString()

					' A cache hit skips the query builder entirely; an empty or missing entry
					' rebuilds the SQL and stores it.
					Dim sql = GetCachedSqlStatement(cacheKey)

					If String.IsNullOrEmpty(sql) Then


						Using requex = New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
							Dim selectFields = requex.SqlStmt.SelectFields
							With selectFields
								' Columns 0–14 are shared by both variants. Record ID is column 0,
								' and the constituent ID is column 11 because it follows the
								' spouse first name.
								.add(bbREField.bbREFldConsRecordID)
								.add(bbREField.bbREFldConsDisplayName)
								.add(bbREField.bbREFldConsAddressBlock)
								.add(bbREField.bbREFldConsCity)
								.add(bbREField.bbREFldConsZip)
								.add(bbREField.bbREFldConsState)
								.add(bbREField.bbREFldConsAge)
								.add(bbREField.bbREFldConsBirthDate)
								.add(bbREField.bbREFldBusinessName)
								.add(bbREField.bbREFldSpouseLastName)
								.add(bbREField.bbREFldSpouseFirstName)
								.add(bbREField.bbREFldConsConstituentID)
								.add(bbREField.bbREFldConsDeceased)
								.add(bbREField.bbREFldConsDeceasedDate)
								.add(bbREField.bbREFldConsInactive)
								' The brief variant adds columns 15–18 (last, first, middle,
								' suffix 1). The full variant adds columns 15–44, which are read
								' further down through startFieldAt offsets.
								If Not fullDetails Then
									.add(bbREField.bbREFldConsLastName)
									.add(bbREField.bbREFldConsFirstName)
									.add(bbREField.bbREFldConsMiddleName)
									.add(bbREField.bbREFldConsSuffix1)
								Else
									.add(bbREField.bbREFldConsLastName)
									.add(bbREField.bbREFldConsFirstName)
									.add(bbREField.bbREFldConsMiddleName)
									.add(bbREField.bbREFldConsNickName)
									.add(bbREField.bbREFldConsTitle1)
									.add(bbREField.bbREFldConsTitle2)
									.add(bbREField.bbREFldConsSuffix1)
									.add(bbREField.bbREFldConsSuffix2)
									.add(bbREField.bbREFldConsGender)
									.add(bbREField.bbREFldSpouseConsRecordID)
									.add(bbREField.bbREFldConsCountry)
									.add(bbREField.bbREFldConsAddressType)
									.add(bbREField.bbREFldBusinessCity)
									.add(bbREField.bbREFldBusinessState)
									.add(bbREField.bbREFldBusinessZip)
									.add(bbREField.bbREFldBusinessCountry)
									.add(bbREField.bbREFldBusinessAddressType)
									.add(bbREField.bbREFldBusinessAddressBlock)
									.add(bbREField.bbREFldSpouseIsAConstituent)
									.add(bbREField.bbREFldSpouseMiddle)
									.add(bbREField.bbREFldSpouseNickName)
									.add(bbREField.bbREFldSpouseTitle)
									.add(bbREField.bbREFldSpouseTitle2)
									.add(bbREField.bbREFldSpouseSuffix1)
									.add(bbREField.bbREFldSpouseSuffix2)
									.add(bbREField.bbREFldSpouseSex)
									.add(bbREField.bbREFldSpouseBirthDate)
									.add(bbREField.bbREFldSpouseDeceased)
									.add(bbREField.bbREFldSpouseInactive)
									.add(bbREField.bbREFldSpouseDeceasedDate)

								End If
							End With
							ReleaseComObject(selectFields)
							With requex.SqlStmt.FilterFields
								' The numeric placeholder keeps the generated SQL independent of
								' the ID, which is what makes caching it safe per flag.
								.add(bbREField.bbREFldConsRecordID, bbSQLOperators.bbSQLEquals, ESQLCompare.bbSQLEndParen, False, False, QueryObjects.QueryNumberPlaceHolder1)
							End With
							requex.QueryServer.SetPreference(Eltelix.PIA.RE7.REQUEX.PreferenceConst.PRECONST_SELECTBY_PRIMARY_OR_ALTERNATE_KEY, 0)
							sql = requex.GetSql()
							' Swaps the placeholder for the parameter name that the command binds
							' below.
							sql = QueryObjects.ReplaceIntegerPlaceHolder(sql, IndividualIdSqlParameter)
							' Stored after the substitution, so cached text already refers to
							' IndividualIdSqlParameter.
							CacheSqlStatement(cacheKey, sql)
						End Using

					End If
					Using cmd = cn.CreateCommand()
						cmd.CommandType = CommandType.Text
						cmd.CommandText = sql
						' The ID is supplied here on every call, whether the SQL came from the
						' cache or was just built.
						cmd.Parameters.AddWithValue(IndividualIdSqlParameter, individualId)
						Using reader = cmd.ExecuteReader()
							' Only the first row is read. If there are no rows, the method throws
							' RecordNotFoundException instead of returning the empty object.
							If reader.HasRows() Then
								reader.Read()
								With retval
									.RE7RecordID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(0))
									.ConstituentID = Me.ConvertDatabaseValue(Of String)(reader.GetValue(11))
									.Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(1))
									.AddressBlock = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2))
									.City = Me.ConvertDatabaseValue(Of String)(reader.GetValue(3))
									.PostCode = Me.ConvertDatabaseValue(Of String)(reader.GetValue(4))
									.StateAbbreviation = Me.ConvertDatabaseValue(Of String)(reader.GetValue(5))
									' This database age can be replaced after the reader closes
									' when a decrypted birth date is available.
									.Age = Me.ConvertDatabaseValue(Of Integer)(reader.GetValue(6))
									.DateOfBirth = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7))
									.BusinessName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(8))
									.SpouseLastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(9))
									.SpouseFirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(10))
									.Deceased = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(12))
									.DeceasedDate = Me.ConvertDatabaseValue(Of String)(reader.GetValue(13))
									.IsInactive = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(14))
									Dim constituenciesBuilder = New StringBuilder()
									' Descriptions are joined with ", ", for example codes
									' "Alumni" and "Donor" give "Alumni, Donor"; no codes leaves
									' an empty string.
									For Each constituencyCode In GetConstituentCodes(individualId, False, 10, True)
										If constituenciesBuilder.Length > 0 Then
											constituenciesBuilder.Append(", ")
										End If
										constituenciesBuilder.Append(constituencyCode.Description)
									Next constituencyCode
									.Constituencies = constituenciesBuilder.ToString()
									' These indexes must match the If Not fullDetails branch of
									' the select list above.
									If Not fullDetails Then
										.LastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(15))
										.FirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(16))
										.MiddleName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(17))
										.Suffix1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(18))
									Else

										' 15 is the count of shared columns (0–14), so the offsets
										' below land on the full-detail fields in select order,
										' for example startFieldAt + 10 = 25 for country.
										Dim startFieldAt = 15
										' State and DateOfBirthFuzzy reuse columns 5 and 7, which
										' were already mapped to StateAbbreviation and
										' DateOfBirth.
										.State = Me.ConvertDatabaseValue(Of String)(reader.GetValue(5))
										.DateOfBirthFuzzy = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7))
										.LastName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 0))
										.FirstName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 1))

										.MiddleName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 2))
										.NickName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 3))
										.Title1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 4))
										.Title2 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 5))
										.Suffix1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 6))
										.Suffix2 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 7))
										.Gender = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 8))
										.SpouseRecordId = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(startFieldAt + 9))
										.Country = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 10))
										' Country and its abbreviation come from the same column,
										' as do the business state and business country pairs
										' below.
										.CountryAbbreviation = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 10))
										.AddressType = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 11))
										.BusinessCity = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 12))
										.BusinessState = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 13))
										.BusinessStateAbbreviation = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 13))
										.BusinessPostCode = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 14))
										.BusinessCountry = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 15))
										.BusinessCountryAbbreviation = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 15))
										.BusinessAddressType = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 16))
										.BusinessAddressBlock = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 17))
										' The spouse flags here and at +27 and +28 are read as
										' non-nullable Boolean, unlike the string fields around
										' them.
										.SpouseIsAConstituent = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(startFieldAt + 18))
										.SpouseMiddleName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 19))
										.SpouseNickName = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 20))
										.SpouseTitle1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 21))
										.SpouseTitle2 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 22))
										.SpouseSuffix1 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 23))
										.SpouseSuffix2 = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 24))
										.SpouseGender = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 25))
										.SpouseDateOfBirthFuzzy = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 26))
										.SpouseDeceased = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(startFieldAt + 27))
										.SpouseIsInactive = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(startFieldAt + 28))
										.SpouseDeceasedDate = Me.ConvertDatabaseValue(Of String)(reader.GetValue(startFieldAt + 29))
									End If
								End With
							Else
								Throw New RecordNotFoundException()
							End If
						End Using
					End Using
				End Using
			End If

			' This runs after the connection is closed, and it also runs when the permission
			' branch was skipped. The birth date is decrypted with a key obtained from the
			' context.
			If dbVersion > 51 Then
				retval.DateOfBirth = encryptionHelper.DecryptString(retval.DateOfBirth, encryptionHelper.GetEncryptionKey(REContext))
				' Age is recomputed only when decryption yields a value, using the deceased flag
				' and date so the age can stop at death. Otherwise the column 6 value stays.
				If Not retval.DateOfBirth Is Nothing Then
					retval.Age = CalculateAgeFromDate(retval.DateOfBirth, retval.Deceased, retval.DeceasedDate)
				End If
				' The spouse fuzzy birth date is decrypted too, but no spouse age is derived from
				' it.
				retval.SpouseDateOfBirthFuzzy = encryptionHelper.DecryptString(retval.SpouseDateOfBirthFuzzy, encryptionHelper.GetEncryptionKey(REContext))
			End If

			Return retval
		End Function
	End Class
End Namespace
