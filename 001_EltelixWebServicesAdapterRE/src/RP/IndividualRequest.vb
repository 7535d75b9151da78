#Region "Imports"

Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports Eltelix.Encryption
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.WebServices.DTO.RE.RP
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.Common

#End Region


Namespace RP

#Region "Constituent Request Adapter And Helper Classes"

Partial Friend NotInheritable Class IndividualRequest
  Inherits ConstituentRequest

#Region "Constants"

  'SQL parameter names -- way too many params here
  Friend Const LastNameSqlParameter = "@LASTNAME"
  Friend Const FirstNameSqlParameter = "@FIRSTNAME"
  Friend Const MiddleNameSqlParameter = "@MIDDLENAME"
  Friend Const NickNameSqlParameter = "@NICKNAME"
  Friend Const SpouseFirstNameSqlParameter = "@SPOUSE_FIRSTNAME"
  Friend Const SpouseLastNameSqlParameter = "@SPOUSE_LASTNAME"
  Friend Const BusinessNameSqlParameter = "@BUSINESSNAME"
  Friend Const StreetAddressSqlParameter = "@STREETADDRESS"
  Friend Const CitySqlParameter = "@CITY"
  Friend Const StateSqlParameter = "@STATE"
  Friend Const ZipCodeSqlParameter = "@ZIPCODE"
  Friend Const AgeMinimumSqlParameter = "@AGE_MINIMUM"
  Friend Const AgeMaximumSqlParameter = "@AGE_MAXIMUM"
  Friend Const ClassOfSqlParameter = "@CLASSOF"
  Private Const TEXT_DATATYPE = "Text"
  Private Const ESCAPE_CHAR = "\"

#End Region

#Region "Class Variables"

  Private encryptionHelper As EncryptionHelper
  ''' <summary>
  ''' This holds the Int32 set in the constructor, boxed as Object.
  ''' </summary>
  Private dbVersion As Object

#End Region

#Region "Sql"

  ''' <summary>
  ''' One row comes back per individual, because of the GROUP BY on RECORDS.ID. Columns 0 to 4 are
  ''' the latest change dates from the record, the preferred address, the business link, gifts and
  ''' solicitors, and column 5 is the ID. The reader below relies on that column order. The INNER
  ''' JOIN to CAPREFERRED drops any individual with no preferred address row. The LEFT JOINs make a
  ''' column NULL when the individual has no business, gift or solicitor rows. ~PLACEHOLDER~ is
  ''' replaced with the ID list as text, not passed as a parameter.
  ''' </summary>
  Private Const DateChangedSQL = "SELECT MAX(RECORDS.DATE_LAST_CHANGED), MAX(DBO.Query_DateLastChanged(RECORDS_CAPreferred.ID,RECORDS_CAPreferred.ADDRESS_ID)), MAX(records_QBUSINESS.DATE_LAST_CHANGED), MAX(RECORDS_GIFT.DATECHANGED), MAX(SOLICITORS.DATE_LAST_CHANGED), RECORDS.ID FROM DBO.RECORDS AS RECORDS INNER JOIN DBO.CAPREFERRED AS RECORDS_CAPreferred ON RECORDS.ID = RECORDS_CAPreferred.CONSTIT_ID LEFT OUTER JOIN DBO.QBUSINESS AS records_QBUSINESS ON RECORDS.ID = records_QBUSINESS.CONSTIT_ID LEFT OUTER JOIN DBO.GIFT AS RECORDS_GIFT ON RECORDS.ID = RECORDS_GIFT.CONSTIT_ID LEFT OUTER JOIN DBO.CONSTIT_SOLICITORS AS SOLICITORS ON RECORDS.ID = SOLICITORS.CONSTIT_ID WHERE ((RECORDS.ID IN (~PLACEHOLDER~)) AND RECORDS.KEY_INDICATOR = 'I' ) AND (RECORDS.IS_CONSTITUENT = -1) GROUP BY RECORDS.ID"

  ''' <summary>
  ''' sql for the constituent search -- gets all fields on the record, address
  ''' result for primary address, spouse fields if requested, spouse address if relationship
  ''' is set
  ''' </summary>
  Private Const ConstituentSearchQuery = _
    "SELECT  RECORDS.ID ""System Record ID"", " + _
    "RECORDS_TITLE_1.LONGDESCRIPTION ""Title 1"", " + _
    "RECORDS.FIRST_NAME ""First Name"", " + _
    "RECORDS.MIDDLE_NAME ""Middle Name"", " + _
    "RECORDS.MAIDEN_NAME ""Maiden Name"", " + _
    "RECORDS.LAST_NAME ""Last Name"", " + _
    "RECORDS_SUFFIX_1.LONGDESCRIPTION ""Suffix 1"", " + _
    "T_3.ORG_NAME ""Primary Business Organization Name"", " + _
    "DBO.ADDRESSLINE(1,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 3"", " + _
    "T_5.CITY ""Primary Business City"", " + _
    "T_5.STATE ""Primary Business State"", " + _
    "T_5.POST_CODE ""Primary Business ZIP"", " + _
    "RECORDS.BIRTH_DATE ""Birth Date"", " + _
    "RECORDS.NICKNAME ""Nickname"", " + _
    "REcords_QSpouse_TITLE_1.LONGDESCRIPTION ""Spouse Title 1"", " + _
    "T_8.FIRST_NAME ""Spouse First Name"", " + _
    "T_8.MIDDLE_NAME ""Spouse Middle Name"", " + _
    "REcords_QSpouse.MAIDEN_NAME ""Spouse Maiden Name"", " + _
    "REcords_QSpouse.LAST_NAME ""Spouse Last Name"", " + _
    "REcords_QSpouse_SUFFIX_1.LONGDESCRIPTION ""Spouse Suffix 1"", " + _
    "DBO.BuildFullName3(T_10.LAST_NAME,T_10.FIRST_NAME,T_10.MIDDLE_NAME,T_10.ORG_NAME,T_10.KEY_INDICATOR) ""Spouse Relation Organization Name"", " + _
    "DBO.ADDRESSLINE(1,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 3"", " + _
    "T_12.CITY ""Spouse Relation City"", " + _
    "T_12.STATE ""Spouse Relation State"", " + _
    "T_12.POST_CODE ""Spouse Relation ZIP"", " + _
    "DBO.ADDRESSLINE(1,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 3"", " + _
    "T_14.CITY ""Spouse Preferred City"", " + _
    "T_14.STATE ""Spouse Preferred State"", " + _
    "T_14.POST_CODE ""Spouse Preferred ZIP"", " + _
    "REcords_QSpouse.BIRTH_DATE ""Spouse Birth Date"", " + _
    "REcords_QSpouse.NICKNAME ""Spouse Nickname"", " + _
    "REcords_QSpouse.ID ""Spouse System Record ID"", RECORDS.ID ""QRECID"" " + _
    "FROM DBO.RECORDS AS RECORDS " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS RECORDS_TITLE_1 " + _
    "ON RECORDS.TITLE_1=RECORDS_TITLE_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS RECORDS_SUFFIX_1 " + _
    "ON RECORDS.SUFFIX_1=RECORDS_SUFFIX_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.QBUSINESS AS records_qBusiness " + _
    "ON RECORDS.ID=records_qBusiness.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.RECORDS AS T_3 " + _
    "ON records_qBusiness.RELATION_ID=T_3.ID " + _
    "LEFT OUTER JOIN DBO.CONSTIT_ADDRESS AS T_4 " + _
    "ON records_qBusiness.CONSTIT_ADDRESS_ID=T_4.ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_5 " + _
    "ON T_4.ADDRESS_ID=T_5.ID " + _
    "LEFT OUTER JOIN DBO.QSPOUSE AS REcords_QSpouse " + _
    "ON RECORDS.SPOUSE_ID=REcords_QSpouse.ID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS REcords_QSpouse_TITLE_1 " + _
    "ON REcords_QSpouse.TITLE_1=REcords_QSpouse_TITLE_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.SEARCHNAME AS T_8 " + _
    "ON REcords_QSpouse.ID=T_8.RECORDS_ID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS REcords_QSpouse_SUFFIX_1 " + _
    "ON REcords_QSpouse.SUFFIX_1=REcords_QSpouse_SUFFIX_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.QUERY_ORG_RELATIONSHIPS AS T_9 " + _
    "ON T_9.IS_PRIMARY = -1 and REcords_QSpouse.ID=T_9.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.RECORDS AS T_10 " + _
    "ON T_9.RELATION_ID=T_10.ID " + _
    "LEFT OUTER JOIN DBO.CONSTIT_ADDRESS AS T_11 " + _
    "ON T_9.CONSTIT_ADDRESS_ID=T_11.ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_12 " + _
    "ON T_11.ADDRESS_ID=T_12.ID " + _
    "LEFT OUTER JOIN DBO.CAPREFERRED AS T_13 " + _
    "ON REcords_QSpouse.ID=T_13.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_14 " + _
    "ON T_13.ADDRESS_ID=T_14.ID " + _
    "WHERE ((RECORDS.ID = @INDIVIDUALID) " + _
    "AND RECORDS.KEY_INDICATOR =  'I' ) " + _
    "AND (RECORDS.IS_CONSTITUENT = -1)"

  ''' <summary>
  ''' This query is the same as ConstituentSearchQuery except that both birth dates are read from
  ''' BIRTH_DATE_SEARCH instead of BIRTH_DATE. The column aliases are unchanged, so code that reads
  ''' by alias works with either query.
  ''' </summary>
  Private Const ConstituentSearchQueryEncryptedVersion = _
    "SELECT  RECORDS.ID ""System Record ID"", " + _
    "RECORDS_TITLE_1.LONGDESCRIPTION ""Title 1"", " + _
    "RECORDS.FIRST_NAME ""First Name"", " + _
    "RECORDS.MIDDLE_NAME ""Middle Name"", " + _
    "RECORDS.MAIDEN_NAME ""Maiden Name"", " + _
    "RECORDS.LAST_NAME ""Last Name"", " + _
    "RECORDS_SUFFIX_1.LONGDESCRIPTION ""Suffix 1"", " + _
    "T_3.ORG_NAME ""Primary Business Organization Name"", " + _
    "DBO.ADDRESSLINE(1,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_5.ADDRESS_BLOCK) ""Primary Business Address Line 3"", " + _
    "T_5.CITY ""Primary Business City"", " + _
    "T_5.STATE ""Primary Business State"", " + _
    "T_5.POST_CODE ""Primary Business ZIP"", " + _
    "RECORDS.BIRTH_DATE_SEARCH ""Birth Date"", " + _
    "RECORDS.NICKNAME ""Nickname"", " + _
    "REcords_QSpouse_TITLE_1.LONGDESCRIPTION ""Spouse Title 1"", " + _
    "T_8.FIRST_NAME ""Spouse First Name"", " + _
    "T_8.MIDDLE_NAME ""Spouse Middle Name"", " + _
    "REcords_QSpouse.MAIDEN_NAME ""Spouse Maiden Name"", " + _
    "REcords_QSpouse.LAST_NAME ""Spouse Last Name"", " + _
    "REcords_QSpouse_SUFFIX_1.LONGDESCRIPTION ""Spouse Suffix 1"", " + _
    "DBO.BuildFullName3(T_10.LAST_NAME,T_10.FIRST_NAME,T_10.MIDDLE_NAME,T_10.ORG_NAME,T_10.KEY_INDICATOR) ""Spouse Relation Organization Name"", " + _
    "DBO.ADDRESSLINE(1,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_12.ADDRESS_BLOCK) ""Spouse Relation Address Line 3"", " + _
    "T_12.CITY ""Spouse Relation City"", " + _
    "T_12.STATE ""Spouse Relation State"", " + _
    "T_12.POST_CODE ""Spouse Relation ZIP"", " + _
    "DBO.ADDRESSLINE(1,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 1"", " + _
    "DBO.ADDRESSLINE(2,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 2"", " + _
    "DBO.ADDRESSLINE(3,T_14.ADDRESS_BLOCK) ""Spouse Preferred Address Line 3"", " + _
    "T_14.CITY ""Spouse Preferred City"", " + _
    "T_14.STATE ""Spouse Preferred State"", " + _
    "T_14.POST_CODE ""Spouse Preferred ZIP"", " + _
    "REcords_QSpouse.BIRTH_DATE_SEARCH ""Spouse Birth Date"", " + _
    "REcords_QSpouse.NICKNAME ""Spouse Nickname"", " + _
    "REcords_QSpouse.ID ""Spouse System Record ID"", " + _
    "RECORDS.ID ""QRECID"" " + _
    "FROM DBO.RECORDS AS RECORDS " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS RECORDS_TITLE_1 " + _
    "ON RECORDS.TITLE_1=RECORDS_TITLE_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS RECORDS_SUFFIX_1 " + _
    "ON RECORDS.SUFFIX_1=RECORDS_SUFFIX_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.QBUSINESS AS records_qBusiness " + _
    "ON RECORDS.ID=records_qBusiness.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.RECORDS AS T_3 " + _
    "ON records_qBusiness.RELATION_ID=T_3.ID " + _
    "LEFT OUTER JOIN DBO.CONSTIT_ADDRESS AS T_4 " + _
    "ON records_qBusiness.CONSTIT_ADDRESS_ID=T_4.ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_5 " + _
    "ON T_4.ADDRESS_ID=T_5.ID " + _
    "LEFT OUTER JOIN DBO.QSPOUSE AS REcords_QSpouse " + _
    "ON RECORDS.SPOUSE_ID=REcords_QSpouse.ID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS REcords_QSpouse_TITLE_1 " + _
    "ON REcords_QSpouse.TITLE_1=REcords_QSpouse_TITLE_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.SEARCHNAME AS T_8 " + _
    "ON REcords_QSpouse.ID=T_8.RECORDS_ID " + _
    "LEFT OUTER JOIN DBO.TABLEENTRIES AS REcords_QSpouse_SUFFIX_1 " + _
    "ON REcords_QSpouse.SUFFIX_1=REcords_QSpouse_SUFFIX_1.TABLEENTRIESID " + _
    "LEFT OUTER JOIN DBO.QUERY_ORG_RELATIONSHIPS AS T_9 " + _
    "ON T_9.IS_PRIMARY = -1 and REcords_QSpouse.ID=T_9.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.RECORDS AS T_10 " + _
    "ON T_9.RELATION_ID=T_10.ID " + _
    "LEFT OUTER JOIN DBO.CONSTIT_ADDRESS AS T_11 " + _
    "ON T_9.CONSTIT_ADDRESS_ID=T_11.ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_12 " + _
    "ON T_11.ADDRESS_ID=T_12.ID " + _
    "LEFT OUTER JOIN DBO.CAPREFERRED AS T_13 " + _
    "ON REcords_QSpouse.ID=T_13.CONSTIT_ID " + _
    "LEFT OUTER JOIN DBO.ADDRESS AS T_14 " + _
    "ON T_13.ADDRESS_ID=T_14.ID " + _
    "WHERE ((RECORDS.ID = @INDIVIDUALID) " + _
    "AND RECORDS.KEY_INDICATOR =  'I' ) " + _
    "AND (RECORDS.IS_CONSTITUENT = -1)"

  ''' <summary>
  ''' Gets the constituent preferred phone number
  ''' </summary>
  Private Const ConstituentPreferredPhoneNumberQuery = "select top 1 " + _
  "PHONES.NUM " + _
  "from  dbo.PHONES  " + _
      "inner join dbo.CONSTIT_ADDRESS_PHONES on PHONES.PHONESID = CONSTIT_ADDRESS_PHONES.PHONESID " + _
      "inner join dbo.CAPreferred on CONSTIT_ADDRESS_PHONES.CONSTITADDRESSID = CAPreferred.ID " + _
      "inner join dbo.TABLEENTRIES on PHONES.PHONETYPEID = TABLEENTRIES.TABLEENTRIESID " + _
  "where  " + _
      "(@INDIVIDUALID = CAPreferred.CONSTIT_ID ) and " + _
      "(TABLEENTRIES.CODETABLESID = 5014) and " + _
      "(TABLEENTRIES.PHONETYPE = 1) " + _
  "order by (case when (TABLEENTRIES.LONGDESCRIPTION like 'home%') then 1 else 0 end) desc, phones.DATE_LAST_CHANGED desc"

  ''' <summary>
  ''' Gets the primary business phone
  ''' </summary>
  Private Const ConstituentPrimaryBusinessPhoneNumberQuery = "select top 1" + _
  "PHONES.NUM " + _
  "from QBusiness " + _
      "inner join CONSTIT_ADDRESS_PHONES on CONSTIT_ADDRESS_PHONES.CONSTITADDRESSID = QBusiness.CONSTIT_ADDRESS_ID " + _
      "inner join PHONES on PHONES.PHONESID = CONSTIT_ADDRESS_PHONES.PHONESID " + _
      "inner join dbo.TABLEENTRIES on PHONES.PHONETYPEID = TABLEENTRIES.TABLEENTRIESID " + _
  "where " + _
      "(@INDIVIDUALID = QBusiness.CONSTIT_ID ) and " + _
      "(TABLEENTRIES.CODETABLESID = 5014) and " + _
      "(TABLEENTRIES.PHONETYPE = 1) " + _
  "order by (case when (TABLEENTRIES.LONGDESCRIPTION like 'home%') then 1 else 0 end) desc, phones.DATE_LAST_CHANGED desc "

  ''' <summary>
  ''' These patterns capture the table alias that follows "AS" in a join clause, in the named group
  ''' 'Alias'. They have no options, so they are case sensitive and only match the upper-case text
  ''' used in these queries. This pattern takes "T_" plus exactly one digit.
  ''' </summary>
  Private Shared PhoneEmailLinkSqlRegEx As New Regex("JOIN DBO.PHONES AS (?'Alias'T_[0-9])")
  Private Shared PhoneEmailSqlRegEx As New Regex("JOIN DBO.QCONSTITPHONES2 AS (?'Alias'[A-Z0-9_]*)")
  Private Shared BusinessPhoneEmailSqlRegEx As New Regex("JOIN DBO.QRELATIONPHONES2 AS (?'Alias'[A-Z0-9_]*)")
#End Region

#Region "Constructors"

  ''' <summary>
  ''' The database version is read once, when the object is built. Convert.ToInt32 turns Nothing
  ''' into 0 and throws on a value it cannot convert, and such an error stops construction.
  ''' </summary>
  Public Sub New(ByVal credentials As ContextCredentials)
    MyBase.New(credentials)
    encryptionHelper = New EncryptionHelper
    dbVersion = Convert.ToInt32(encryptionHelper.GetDBVersion(Me.REContext))
  End Sub

#End Region

#Region "Basic Query"

  ''' <summary>
  ''' Gets last changed date for a list of Constituent IDs
  ''' Individual (Records)    -- query doesn't consider a record changed due to deleted relationship records
  '''    DATE_LAST_CHANGED
  '''                                         
  ''' 'Preferred Address' link (CAPreferred)  -- can determine this from built-in table trigger on CAPreferred.
  '''                                         query may not consider record changed due to changed libref records
  '''                                         like state, etc -- can determine this from stored proc built into query
  '''                                         stored procedure query_datelastchanged. 
  '''   'LibrefLastChanged'
  '''      from multiple libref tables:
  '''       ADDRESS (Big select basically)
  '''       ADDRESSMODE (Business Owner)
  '''       COUNTRIES  (COUNTRY)
  '''       COUNTRYDIVISIONS (STATE_PROVINCE)
  ''' 
  ''' 'Primary Business' Link (Records->QBusiness)  -- not in query at all
  '''       from multiple tables:
  '''          APPEAL_TYPE
  '''          BUSINESS_TITLE
  '''          DEPARTMENT
  '''          DIVISION
  '''          IS_ACTIVE
  '''          CREDITED_INDIVIDUAL_ID
  '''          CREDITED_INDIVIDUAL_NAME_ONLY_SEARCHNAME
  '''          SPOUSE
  '''          TITLE
  '''          GIFT_OFFICER
  '''          FINANCIAL_OFFICER
  '''          CAMPAIGN_CAPACITY_CONSTIT
  '''          PROPOSAL_CONSTIT
  '''          DATE_LAST_CHANGED    
  ''' 
  ''' 'Individual ADSs' (Records->CONSTIT_ADDRESS) -- query partially in-query
  '''                                         also uses query_datelastchanged()
  '''    ADDRESS_TYPE
  '''    'LibrefLastChanged'
  ''' 
  ''' 'Phones' (Phones->CONSTIT_ADDRESS_PHONES->
  '''             CONSTIT_ADDRESS->CONSTIT->RECORDS&        -- not in query
  '''             TABLEENTRIES)                       
  ''' 
  '''         -- query only checks the 'CONSTIT_ADDRESS_PHONES'-records 
  '''                                                        DATE_LAST_CHANGED 
  ''' 
  ''' Details (Records->QDETAIL)
  '''                                         query may not consider record changed based on changes to details
  '''                                         records assigned to person, but not person itself
  '''     DETAIL_PAGE (DETAIL_PAGE table join likely to come out because not currently shown in eP/OE)
  '''     DETAIL_CODE
  '''     COMMENTS
  '''     PARENT_TYPE
  '''     
  ''' Gifts (Records-> GIFT)
  '''                                         query may not consider record changed based on changes to
  '''                                         details records assigned to gifts associated with person, but not
  '''                                         gift itself
  '''     DATECHANGED
  '''      
  ''' Solicitor (Records->CONSTIT_SOLICITORS)
  '''                                         query only considers changes to details assigned directly to
  '''                                         solicitor record, but currently there are no details that allow
  '''
  'For the above lastdate changed calcs, need only look at 'IsPrimary', 'IsCurrent' items that in OE are connected
  'to the last changed date.  This means that you look at the deletion cutoff, ignore records that are 
  'secondary, not current date relationships, addresses, etc.
  ''' 
  ''' <param name="individuals">List of Individual ID</param>
  ''' <returns> A List of IndividualLastDateChanged to be matched with the Individual list by id</returns>
  Public Function GetIndividualsSyncInformationDateChanged(ByVal individuals As List(Of Integer)) _
         As List(Of IndividualLastDateChanged)
    Dim items As New List(Of IndividualLastDateChanged)
    ' An empty list has to be rejected here. Otherwise the Remove below would get a negative start
    ' index, and the query would end up with "IN ()".
    If individuals.Count < 1 Then
      Throw New ArgumentException( _
                "System record ID list cannot be empty")
    End If

    ' This builds the IN list. For example, {12, 40} gives "12, 40, " and the Remove below cuts
    ' the last two characters, leaving "12, 40". The list is made of Integers, so the text is only
    ' numbers joined by ", ". A duplicate ID still yields a single row, because of the GROUP BY.
    Dim sb As New StringBuilder
    For Each individual In individuals
      sb.Append(individual)
      sb.Append(", ")
    Next
    sb.Remove(sb.Length - 2, 2)


    Using connection As System.Data.SqlClient.SqlConnection = REContext.GetDatabaseConnection
      Using cmd As System.Data.SqlClient.SqlCommand = connection.CreateCommand
        cmd.CommandType = CommandType.Text
        ' There is exactly one ~PLACEHOLDER~ in DateChangedSQL, so this swaps in the whole list at
        ' once.
        cmd.CommandText = DateChangedSQL.Replace("~PLACEHOLDER~", sb.ToString)
        Using reader As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader
          ' The rows come back in no guaranteed order. An ID that is not an individual
          ' constituent, or has no preferred address, returns no row at all. Callers must match
          ' results by RE7RecordID, not by position.
          If reader.HasRows Then
            While reader.Read
              Dim dates As New List(Of Date)
              ' These five indexes must match the order of the MAX columns in DateChangedSQL. A
              ' NULL there, from a missing business, gift or solicitor row, is handed to
              ' ConvertDatabaseValue.
              dates.Add(ConvertDatabaseValue(Of Date)(reader.GetValue(0)))
              dates.Add(ConvertDatabaseValue(Of Date)(reader.GetValue(1)))
              dates.Add(ConvertDatabaseValue(Of Date)(reader.GetValue(2)))
              dates.Add(ConvertDatabaseValue(Of Date)(reader.GetValue(3)))
              dates.Add(ConvertDatabaseValue(Of Date)(reader.GetValue(4)))
              Dim item As New IndividualLastDateChanged
              ' The record counts as changed at the latest of the five dates. For example, a
              ' record date of March 1 and a gift date of May 9 gives May 9.
              item.DateChanged = dates.Max
              item.RE7RecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(5))
              items.Add(item)
            End While
          End If
        End Using
      End Using
    End Using

    ' The result can hold fewer items than the input, and it is empty when no ID matched.
    Return items
  End Function

  ''' <summary>
  ''' Synchronizes a list of individual ids agaisnt the database representnig
  ''' in sync what has come down from EP or PM for a given 
  ''' </summary>
  ''' <param name="constituentIds">list of constituents to sync</param>
  ''' <param name="syncBio">should we sync the names and fields for the id?</param>
  ''' <param name="syncPreferredAddress">should we sync the preferred address field of 
  ''' the id?</param>
  ''' <param name="syncPreferredBusiness">should we sync the preferred business field of 
  ''' the id?</param>
  ''' <param name="syncGifts">should we sync the gifts data?</param>
  ''' <param name="syncPhones">should we sync the phones data?</param>
  ''' <returns>The list of SyncInformation for 
  ''' the ids requested</returns>
  ''' <remarks>
  ''' Ids that do not resolve to a constituent at the database are left out of the result.
  ''' </remarks>
  Public Function GetIndividualsSyncInformation(ByVal constituentIds As List(Of Integer), _
                                                ByVal syncBio As Boolean, _
                                                ByVal syncPreferredAddress As Boolean, _
                                                ByVal syncPreferredBusiness As Boolean, _
                                                ByVal syncGifts As Boolean, _
                                                ByVal syncPhones As Boolean, _
                                                ByVal giftsFilter As GiftFilter) _
         As List(Of ConstituentSyncInformation)

    Dim items As New List(Of ConstituentSyncInformation)

    ' Without a context, no lookups happen and an empty list is returned instead of an error.
    If Me.REContext IsNot Nothing Then

      For Each constituentId In constituentIds
        'syncConstituent posts a log message on error getting info for an individual
        'Then we will not add it to the result (items)
        Dim result As ConstituentSyncInformation = SyncConstituent(constituentId, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, New List(Of ProspectValue), New List(Of ProspectValue), New List(Of ProspectValue), New List(Of LinkValue), New List(Of WealthContribution), String.Empty, giftsFilter)
        If result IsNot Nothing Then
          ' Converting the ID to Boolean? makes a zero ID False and leaves Nothing as Nothing,
          ' which If treats as False. Only results with a nonzero record ID are kept.
          If CType(result.RE7RecordID, Boolean?) Then
            items.Add(result)
          End If
        End If
      Next ' Loop over Constituents
    End If
    'Here we return known constituents
    Return items
  End Function

  ''' <summary>
  ''' Synchronizes the bio, preferred business and preferred address fields for a list
  ''' of individuals
  ''' </summary>
  ''' <param name="constituentWealthInfo">The list of individuals to make 
  ''' sure are in sync</param>
  ''' <param name="syncBio">should we sync the names and fields for the id?</param>
  ''' <param name="syncPreferredAddress">should we sync the preferred address field of 
  ''' the id?</param>
  ''' <param name="syncPreferredBusiness">should we sync the preferred business field of 
  ''' the id?</param>
  ''' <param name="syncGifts">should we sync the gifts data?</param>
  ''' <param name="syncPhones">should we sync the phones data?</param>
  ''' <returns> The items synchronized</returns>
  ''' <remarks> In the return list of items, 
  ''' if no records were affected the record count will be zero </remarks>
  Public Function SyncConstituents(ByRef constituentWealthInfo As List(Of WealthInformation), _
                            ByVal syncBio As Boolean, _
                            ByVal syncPreferredAddress As Boolean, _
                            ByVal syncPreferredBusiness As Boolean, _
                            ByVal syncGifts As Boolean, _
                            ByVal syncPhones As Boolean, _
                            ByVal giftsFilter As GiftFilter) _
                     As List(Of ConstituentSyncInformation)
    Dim items As New List(Of ConstituentSyncInformation)
    For Each constituentWealthEntry As WealthInformation In constituentWealthInfo

      'first assume failure, this will be entered as failure is no success
      'returns a new object on success
      Dim syncInfo As New ConstituentSyncInformation 'This implementation is a marker
      ' that denominates that the item is not resolved (Because if we save leaving items without ID we will duplicate the record.
      Try
        ' The ResearchPointID is not passed in here, so it is copied onto the result afterwards.
        syncInfo = SyncConstituent(constituentWealthEntry.RESystemRecordID, _
                                   syncBio, _
                                   syncPreferredAddress, _
                                   syncPreferredBusiness, _
                                   syncGifts, _
                                   syncPhones, _
                                   constituentWealthEntry.RatingValues, _
                                   constituentWealthEntry.FinancialValues, _
                                   constituentWealthEntry.AttributeValues, _
                                   constituentWealthEntry.LinkValues, _
                                   constituentWealthEntry.Contributions, _
                                   constituentWealthEntry.ConstituentURL, _
                                   giftsFilter)


        syncInfo.ResearchPointID = constituentWealthEntry.ResearchPointID

      Catch ex As Exception
        ' A failure is recorded on the item instead of ending the loop, so later donors are still
        ' processed. The item keeps both IDs from the input so the caller can tell which donor
        ' failed.
        syncInfo.ErrorMessage = ex.Message
        syncInfo.ResearchPointID = constituentWealthEntry.ResearchPointID
        syncInfo.RE7RecordID = constituentWealthEntry.RESystemRecordID
      End Try

      'now add the entry from the wealth information into the list.
      items.Add(syncInfo)
    Next

    ' Items come back in input order, one for each entry that was processed, with failures marked
    ' by ErrorMessage.
    Return items

  End Function

#End Region

End Class

#End Region

End Namespace
