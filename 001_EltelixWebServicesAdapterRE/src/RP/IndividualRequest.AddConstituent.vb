' Builds an individual constituent record from an IndividualInformation and reads back its
' generated keys, and separately lists up to five of a constituent's current addresses.
' AddConstituent checks add rights, fills the name, title and suffix fields and the preferred
' address on a COM record, saves it, then copies the new ConstituentID and RE7RecordID onto the
' caller's object. Get5ConstituentAddresses builds its SQL once per cache key through the query
' objects, then runs it as a parameterised command and maps each row to a SearchAddress.
' EmptyAddressCheck filters out rows where every address column is blank.
Imports System.Collections.Generic
Imports re = Eltelix.PIA.RE7
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO.RE.RP
Imports BulkRoutines = Eltelix.WebServices.Adapter.RE.BulkRoutines
Imports Eltelix.PIA.RE7.REQUEX
Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.Utility
Imports Eltelix.WebServices.Adapter.RE.base.Extensions

Namespace RP

    Partial Friend NotInheritable Class IndividualRequest
        Inherits ConstituentRequest

        ''' <summary>
        ''' Parameter name that replaces the numeric placeholder in the generated address SQL, so
        ''' one cached statement serves every constituent id.
        ''' </summary>
        Friend Const IndividualIdSqlParameter As String = "@INDIVIDUALID"

        ''' <summary>
        ''' Gets the first five addresses of a consituent.
        ''' </summary>
        Private Function Get5ConstituentAddresses(ByVal id As Integer) As List(Of SearchAddress)
            Dim address As New List(Of SearchAddress)
            ' A negative id yields Nothing rather than an empty list, so callers must handle both.
            If id < 0 Then
                Return Nothing
            End If

            Try
                ' Without a context or address-view rights, nothing is queried and the empty list
                ' is returned.
                If REContext IsNot Nothing AndAlso REContext.Security.CanViewConstituentAddresses Then
                    ' The key ends with today's date, for example "20240115", so a statement built
                    ' with that day's date in its begin/end filters is rebuilt on the next
                    ' calendar day.
                    Dim key As String = REContext.GetCacheKey & "Get5ConstituentAddress;ById;" & System.DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
                    Dim sql As String = GetCachedSqlStatement(key)

                    ' Only a cache miss pays for building the SQL through the query objects.
                    If String.IsNullOrEmpty(sql) Then
                        Using query As New QueryObjects(REContext, bbQueryTypes.Address)
                            Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
                            With selectFields
                                .add(EADDRESSFields.addrADDRLI1)
                                .add(EADDRESSFields.addrADDRLI2)
                                .add(EADDRESSFields.addrADDRLI3)
                                .add(EADDRESSFields.addrCITY)
                                .add(EADDRESSFields.addrSTATE)
                                .add(EADDRESSFields.addrZIPCODE)
                            End With
                            ' The select fields are released as soon as they are filled; later
                            ' steps reach the statement through query.SqlStmt.
                            ReleaseComObject(selectFields)

                            ' The constituent id is bound as a placeholder here and renamed to
                            ' IndividualIdSqlParameter below, which keeps the cached text free of
                            ' any one id.
                            query.SqlStmt.FilterFields.add(ECONSTIT_ADDRESSFields.constit_addrCONSTIT_ID, bbSQLOperators.quEqualTo, ESQLCompare.SQL_COMPARE_VALUE, False, False, QueryObjects.QueryNumberPlaceHolder1)
                            ' By their operators, the end-date filters accept a missing end date
                            ' or one on or after now, and the begin-date filters accept a missing
                            ' begin date or one on or before now.
                            query.SqlStmt.FilterFields.add(EADDRESSFields.addrEND_DATE, bbSQLOperators.quIsNull, ESQLCompare.SQL_COMPARE_NONE, True, False)
                            query.SqlStmt.FilterFields.add(EADDRESSFields.addrEND_DATE, bbSQLOperators.quGreaterThanOrEqualTo, ESQLCompare.SQL_COMPARE_DATE, False, True, System.DateTime.Now)
                            query.SqlStmt.FilterFields.add(EADDRESSFields.addrBEGIN_DATE, bbSQLOperators.quIsNull, ESQLCompare.SQL_COMPARE_NONE, True, False)
                            query.SqlStmt.FilterFields.add(EADDRESSFields.addrBEGIN_DATE, bbSQLOperators.quLessThanOrEqualTo, ESQLCompare.SQL_COMPARE_DATE, False, True, System.DateTime.Now)

                            ' Rows are ordered by preferred type code first, then by type code, so
                            ' the five kept are the first in that order.
                            query.SqlStmt.SortFields.add(EADDRESSFields.addrPREFERRED_TYPE_CODE, 1, 0)
                            query.SqlStmt.SortFields.add(EADDRESSFields.addrTYPE_CODE, 2, 0)

                            ' Preference set to 0 before GetSql, so the generated SQL is built
                            ' with filter-by-access turned off.
                            query.QueryServer.SetPreference(PreferenceConst.eFilterByAccess, 0)
                            sql = query.GetSql
                            sql = ReplaceIntegerPlaceHolder(sql, QueryObjects.QueryNumberPlaceHolder1, IndividualIdSqlParameter)
                            CacheSqlStatement(key, sql)
                        End Using
                    End If

                    Using connection As SqlConnection = REContext.GetDatabaseConnection()
                        Using command As SqlCommand = connection.CreateCommand
                            command.CommandType = CommandType.Text
                            command.CommandText = sql
                            ' Binds the id to the parameter name substituted into the SQL above.
                            command.Parameters.AddWithValue(IndividualIdSqlParameter, id)

                            ' Stops after 5 rows; each row is mapped by the lambda below.
                            PopulateListFromSql(connection, command, address, 5,
                                Function(reader As SqlDataReader)
                                    Dim search As New SearchAddress
                                    search.ADDRLI1 = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                                    search.ADDRLI2 = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                    search.ADDRLI3 = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                                    search.CITY = ConvertDatabaseValue(Of String)(reader.GetValue(3))
                                    search.STATE = ConvertDatabaseValue(Of String)(reader.GetValue(4))
                                    search.ZIPCODE = ConvertDatabaseValue(Of String)(reader.GetValue(5))

                                    'make sure that we didn't grab an empty address due to join records
                                    Return EmptyAddressCheck(search)
                                End Function)
                        End Using
                    End Using
                End If
            Catch
            End Try

            Return address

        End Function

        ''' <summary>
        ''' Returns Nothing only when all six fields are null or empty; for example, a row with only
        ''' ZIPCODE "02110" set is kept as an address.
        ''' </summary>
        Private Function EmptyAddressCheck(ByRef address As SearchAddress) As SearchAddress
            If _
                (String.IsNullOrEmpty(address.CITY)) AndAlso _
                (String.IsNullOrEmpty(address.STATE)) AndAlso _
                (String.IsNullOrEmpty(address.ZIPCODE)) AndAlso _
                (String.IsNullOrEmpty(address.ADDRLI1)) AndAlso _
                (String.IsNullOrEmpty(address.ADDRLI2)) AndAlso _
                (String.IsNullOrEmpty(address.ADDRLI3)) Then

                Return Nothing
            Else
                Return address
            End If

        End Function

        Public Function AddConstituent(ByVal individualInfo As IndividualInformation) As IndividualInformation
            ' With no context the input is returned unchanged and no record is created.
            If (REContext IsNot Nothing) Then
                If Not REContext.Security.CanAddConstituents Then
                    ' Rights are checked before any COM record is created, so a refused caller
                    ' leaves nothing to clean up.
                    Throw New NoRightsException(RightsType.eAddConstituent, "Constituent", "Your RE credentials do not have rights to add constituents.")
                End If

                Dim individualRecord As New CRecord
                ' The record is initialised with a bypass session context carrying these flags
                ' rather than the plain session context.
                Dim bypassContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext = GetBypassContext(CType(8256, BYPASS_FLAG))
                individualRecord.Init(bypassContext)
                ' Local alias of the input; clearing it below does not affect individualInfo,
                ' which still receives the keys.
                Dim individual As IndividualInformation = individualInfo

                Try

                    Dim constitAddress As CConstitAddress

                    individualRecord.Fields(ERECORDSFields.recIS_INDIVIDUAL) = CBLTrue
                    individualRecord.Fields(ERECORDSFields.LAST_OR_GROUP_NAME) = individual.LastName
                    individualRecord.Fields(ERECORDSFields.FIRST_NAME) = individual.FirstName
                    individualRecord.Fields(ERECORDSFields.MIDDLE_NAME) = individual.MiddleName
                    individualRecord.Fields(ERECORDSFields.nickname_ID) = individual.NickName
                    individualRecord.Fields(ERECORDSFields.recGENDER_CODE) = individual.Gender
                    individualRecord.Fields(ERECORDSFields.DATE_OF_BIRTH_FUZZY) = individual.DateOfBirthFuzzy


                    ' Titles and suffixes go through the code-table helper instead of direct field
                    ' assignment; empty strings are passed as the abbreviation.
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, individualRecord, ERECORDSFields.recTITLE1, individual.Title1, String.Empty, ECodeTableNumbers.eCodeTitle, "title", False, Me.CodeTablesServer)
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, individualRecord, ERECORDSFields.recTITLE2, individual.Title2, String.Empty, ECodeTableNumbers.eCodeTitle, "title", False, Me.CodeTablesServer)
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, individualRecord, ERECORDSFields.recSUF_TITLE1, individual.Suffix1, String.Empty, ECodeTableNumbers.eCodeSuf_Title, "suffix", False, Me.CodeTablesServer)
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, individualRecord, ERECORDSFields.recSUF_TITLE2, individual.Suffix2, String.Empty, ECodeTableNumbers.eCodeSuf_Title, "suffix", False, Me.CodeTablesServer)

                    ' Address fields are written to the record's preferred address, which the
                    ' record saves along with itself.
                    constitAddress = individualRecord.PreferredAddress()

                    ' Line feeds become CR/LF pairs, so "1 Main St" & vbLf & "Apt 2" is stored as
                    ' two lines split by vbCrLf.
                    constitAddress.Fields(ECONSTIT_ADDRESSFields.addrADDRBLOCK) = Replace(individual.AddressBlock, vbLf, vbCrLf)
                    constitAddress.Fields(ECONSTIT_ADDRESSFields.addrCITY) = individual.City

                    ' Country and state pass both the name and its abbreviation to the helper;
                    ' state passes True where every other call passes False.
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, constitAddress, ECONSTIT_ADDRESSFields.addrCOUNTRY, individual.Country, individual.CountryAbbreviation, ECodeTableNumbers.eCodeCountry, "country", False, Me.CodeTablesServer)
                    SyncHelper.SetCodeTableField(Me.REContext.ApiSessionContext, constitAddress, ECONSTIT_ADDRESSFields.addrSTATE, individual.State, individual.StateAbbreviation, ECodeTableNumbers.eCodeState, "state", True, Me.CodeTablesServer)

                    ' Keeps at most the first 10 characters, so "12345-67890" is stored as
                    ' "12345-6789".
                    constitAddress.Fields(ECONSTIT_ADDRESSFields.addrZIPCODE) = Left(individual.PostCode, 10)

                    ' The address object is released before Save; the record itself is still open
                    ' and is saved next.
                    ReleaseComObject(constitAddress)
                    constitAddress = Nothing
                    individual = Nothing

                    individualRecord.Save()

                    ' Keys exist only after Save, so they are read back and written onto the
                    ' caller's object.
                    individualInfo.ConstituentID = individualRecord.Fields(ERECORDSFields.recKEY_NAME).ToString
                    ' A records id that is not a plain integer throws from Int32.Parse, which the
                    ' COMException handler below does not catch.
                    individualInfo.RE7RecordID = Int32.Parse(individualRecord.Fields(ERECORDSFields.recRECORDS_ID).ToString)
                Catch ex As System.Runtime.InteropServices.COMException
                    ' COM failures from field writes or Save are rethrown as ExpectedException,
                    ' keeping the original as inner exception.
                    Throw New ExpectedException(ex.Message, ex)
                Finally
                    ' Runs on success and on failure, so the record is always closed and its COM
                    ' reference released.
                    If Not (individualRecord Is Nothing) Then
                        individualRecord.CloseDown()
                        ReleaseComObject(individualRecord)
                        individualRecord = Nothing
                    End If
                End Try

            End If

            Return individualInfo
        End Function

    End Class

End Namespace
