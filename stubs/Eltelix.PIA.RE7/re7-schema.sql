-- RE7 database tables of the host objects stand-in (stubs/Eltelix.PIA.RE7), plainest form.
-- One statement per batch; run by Host.StandIn.CreateTables, which skips the tables already there.
create table dbo.GENERAL_INFORMATION (ID int identity(1,1) primary key, ORGANIZATION_NAME varchar(255), SERIAL_NUMBER varchar(20), NUMUSERSALLOWED int, ADDRESS_BLOCK varchar(255), CITY varchar(60), STATE varchar(10), POST_CODE varchar(20), COUNTRY int, PHONE varchar(30), DATE_EXPIRES datetime, SAMPDATA smallint, DB_VERSION int)
GO
create table dbo.PRODUCTS (ID int identity(1,1) primary key, PRODUCTID int not null)
GO
create table dbo.USERS (USER_ID int identity(1,1) primary key, NAME varchar(50) not null, PASSWORD varchar(50), HASSUPERVISORRIGHTS smallint default 0, CONSTITUENTID int, SID varchar(100), DELETED smallint default 0, ACCOUNT_LOCKED_OUT smallint default 0, UseRE7Authentication smallint default -1, MASKEVENTSBYRECORDVIEWGROUP smallint default 0, DATE_LAST_CHANGED datetime)
GO
create table dbo.USERRIGHTS (ID int identity(1,1) primary key, USER_ID int not null, SECTOR int not null, ACCESS int not null)
GO
create table dbo.USERPREFERENCES (ID int identity(1,1) primary key, USER_ID int not null, FIELDID int not null, VALUE varchar(255))
GO
create table dbo.TXTSTREAM (ID int identity(1,1) primary key, NAME varchar(255) not null)
GO
create table dbo.TXTBLOCK (ID int identity(1,1) primary key, TXTSTREAMID int not null, TXT text, SEQUENCE int)
GO
create table dbo.TABLEENTRIES (TABLEENTRIESID int identity(1,1) primary key, CODETABLESID int not null, LONGDESCRIPTION varchar(100), SHORTDESCRIPTION varchar(20), ACTIVE smallint default -1, SEQUENCE int, PARENTID int, DATATYPE varchar(20), FORMAT int, PHONETYPE int, GLOBALCHANGE smallint, CATEGORY int, USERDEFINED smallint, ADDEDBYID int, LASTCHANGEDBYID int, SYSTEMENTRY smallint default 0)
GO
create table dbo.RECORDS (ID int identity(1,1) primary key, CONSTITUENT_ID varchar(20), IMPORT_ID varchar(20), KEY_INDICATOR char(1), IS_CONSTITUENT smallint default -1, ORG_NAME varchar(100), FIRST_NAME varchar(50), MIDDLE_NAME varchar(50), LAST_NAME varchar(100), MAIDEN_NAME varchar(100), NICKNAME varchar(50), TITLE_1 int, TITLE_2 int, SUFFIX_1 int, SUFFIX_2 int, MARITAL_STATUS int, ETHNICITY int, RELIGION int, PRIMARY_SALUTATION_ID int, PRIMARY_SALUTATION varchar(255), PRIMARY_SALUTATION_EDITABLE smallint, PRIMARY_ADDRESSEE_ID int, PRIMARY_ADDRESSEE varchar(255), PRIMARY_ADDRESSEE_EDITABLE smallint, INACTIVE smallint default 0, BIRTH_DATE varchar(8), BIRTH_DATE_SEARCH int, BIRTH_DATE_ENCRYPTED varchar(50), SSNO varchar(20), SEX int, DECEASED smallint default 0, DECEASED_DATE varchar(8), NO_EMAIL smallint default 0, SOLICITOR_FLAG smallint default 0, SPOUSE_ID int, CONSTITUENT_CODE int, DATE_ADDED datetime, DATE_LAST_CHANGED datetime, INTEGRATION_ID varchar(50), RMID int, PROSPECTCONTROL datetime)
GO
create table dbo.ADDRESS (ID int identity(1,1) primary key, ADDRESS_BLOCK varchar(255), CITY varchar(60), STATE varchar(10), POST_CODE varchar(20), COUNTY int, COUNTRY int, SUBURB varchar(60), NZCITY varchar(60), DATE_ADDED datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.CONSTIT_ADDRESS (ID int identity(1,1) primary key, CONSTIT_ID int not null, ADDRESS_ID int not null, IMPORT_ID varchar(20), TYPE int, PREFERRED smallint default 0, INDICATOR int, DATE_FROM datetime, DATE_TO datetime, SEASONAL smallint default 0, SEND_MAIL smallint default -1, SEQUENCE int, DATE_ADDED datetime, DATE_LAST_CHANGED datetime, DNMAIL_SALES smallint default 0, FORMERADDR smallint default 0, MA_ROUTING_INFO varchar(100), SAVE_EXISTING smallint default 0, MISSING_POSTAL smallint default 0, INVALID_ADDRESS smallint default 0, DO_NOT_MAIL smallint default 0, DO_NOT_MAIL_CODE int, ADDRESS_VERIFIED smallint default 0, VERIFICATION_DATE datetime, FREEFORM_LINE5 varchar(255), ADDED_BY int, LAST_DESIGNATION_LOOKUP datetime, PENDING smallint default 0)
GO
create table dbo.PHONES (PHONESID int identity(1,1) primary key, NUM varchar(100), PHONETYPEID int, DO_NOT_CALL smallint default 0, INACTIVE smallint default 0, DATE_LAST_CHANGED datetime)
GO
create table dbo.CONSTIT_ADDRESS_PHONES (CONSTITADDRESSPHONESID int identity(1,1) primary key, CONSTITADDRESSID int not null, PHONESID int not null, SEQUENCE int, ISPREFERRED smallint default 0, DONOTSHARE smallint default 0, SHARESTATUS int, REVIEWIND int)
GO
create table dbo.ATTRIBUTETYPES (ATTRIBUTETYPESID int identity(1,1) primary key, DESCRIPTION varchar(100), RECORDTYPE int, TYPEOFDATA int, CODETABLESID int, ACTIVE smallint default -1, REQUIRED smallint default 0, MUSTBEUNIQUE smallint default 0, SEQUENCE int, USERDEFINED smallint default -1, HASDATE smallint default 0, HASCOSTCODE smallint default 0)
GO
create table dbo.CONSTITUENTATTRIBUTES (ID int identity(1,1) primary key, PARENTID int not null, ATTRIBUTETYPESID int not null, TEXT varchar(255), NUM float, DATETIME datetime, TABLEENTRIESID int, BOOLEAN smallint, CURRENCY money, CONSTITID int, ATTRIBUTEDATE datetime, COMMENTS varchar(255), SEQUENCE int)
GO
create table dbo.LOCKCONNECTIONS (LOCKCONNECTIONSID int identity(1,1) primary key, CONNECTIONID int, MACHINENAME varchar(100), USER_ID int, MODULENUM int, DESCRIPTION varchar(100), LOGIN_TIME datetime, SPID int)
GO
create table dbo.COUNTRY_CODES (COUNTRYCODESID int identity(1,1) primary key, TABLEENTRIESID int, DESCRIPTION varchar(100), SHORTDESCRIPTION varchar(20), EXCHANGERATE float, SYMBOL varchar(5), PLACEMENT int, DECIMAL_DIGITS int, DECIMAL_SEPARATOR varchar(2), THOUSAND_SEPARATOR varchar(2))
GO
create table dbo.ADDRESSATTRIBUTES (ID int identity(1,1) primary key, PARENTID int not null, ATTRIBUTETYPESID int not null, TEXT varchar(255), NUM float, DATETIME datetime, TABLEENTRIESID int, BOOLEAN smallint, CURRENCY money, ATTRIBUTEDATE datetime, COMMENTS varchar(255), SEQUENCE int)
GO
create table dbo.STATICTABLEENTRIES (ID int identity(1,1) primary key, TABLENUMBER int not null, ITEMID int not null, DESCRIPTION varchar(100), LOCALTABLE smallint default 0)
GO
create view dbo.CAPREFERRED as select * from dbo.CONSTIT_ADDRESS where PREFERRED <> 0
GO
create table dbo.GENERAL_INFORMATION_CM (ID int identity(1,1) primary key, RE_ENTERPRISE smallint default 0, RADIX varchar(255), CurrentDBVersion int)
GO
create table dbo.SECURITYGROUP (SECURITYGROUP_ID int identity(1,1) primary key, NAME varchar(50), Date_Last_Changed datetime)
GO
create table dbo.SECURITYUSER (ID int identity(1,1) primary key, SECURITYGROUP_ID int not null, USERS_ID int not null)
GO
create table dbo.FieldDefaultSets (FieldDefaultSetsId int identity(1,1) primary key, Name varchar(100), SetType int)
GO
create table dbo.BATCHHEADER (BATCHID int identity(1,1) primary key, BATCHNUMBER varchar(20), DESCRIPTION varchar(255), DELETED smallint default 0, RECURRING smallint default 0, PublicFlag smallint default -1, TIMESPOSTED int, BatchType int, USEDFORRECURRING smallint default 0, DATEADDED datetime, PROJECTEDAMOUNT money, ACTUALNUMRECS int, ACTUALAMOUNT money, DATE_LAST_CHANGED datetime)
GO
create table dbo.COUNTRY_ADDRESSFORMAT (ID int identity(1,1) primary key, COUNTRYCODESID int not null, LINENUMBER int, POSITION int, FIELDID int)
GO
create table dbo.CONSTIT_RELATIONSHIPS (ID int identity(1,1) primary key, CONSTIT_ID int, RELATION_ID int, KIND char(1), NAME varchar(100), FIRST_NAME varchar(50), MIDDLE_NAME varchar(50), LAST_NAME varchar(100), GENDER int, TITLE_1 int, SUFFIX_1 int, IS_SPOUSE smallint default 0, IS_EMPLOYEE smallint default 0, IS_PRIMARY smallint default 0, IS_CONTACT smallint default 0, IS_CONSTITUENT smallint default 0, POSITION varchar(50), PROFESSION varchar(50), BIZDIVISION varchar(50), ADDRESS_BLOCK varchar(255), CITY varchar(60), STATE varchar(10), POST_CODE varchar(20), COUNTRY int, DATE_ADDED datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.ALIASES (ID int identity(1,1) primary key, CONSTIT_ID int, ALIAS_TYPE varchar(50), KEY_NAME varchar(100))
GO
create table dbo.CONSTITUENTNOTEPADS (NOTESID int identity(1,1) primary key, PARENTID int, NOTEPADDATE datetime, TYPE varchar(50), DESCRIPTION varchar(255), TITLE varchar(100), AUTHOR varchar(50), NOTES text, ACTUALNOTES text, IMPORTID varchar(20), BATCHNUMBER varchar(20), TAG varchar(50), DATE_ADDED datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.RATINGS (ID int identity(1,1) primary key, CONSTIT_ID int, SOURCE varchar(50), DESCRIPTION varchar(100), SCORE varchar(50), EXPLANATION varchar(255), DATE_ESTIMATED datetime)
GO
create table dbo.PARTICIPANTFEES (ID int identity(1,1) primary key, PARTICIPANTSID int, EVENTPRICESID int, DESCRIPTION varchar(100), NUMBEROFUNITS int, GIFTAMOUNT money, RECEIPTAMOUNT money, COMMENTS varchar(255), COMMENTDATE datetime)
GO
create table dbo.ACTIONSOLICITORS (ID int identity(1,1) primary key, ACTIONID int, RECORDS_ID int)
GO
create table dbo.GIFT (ID int identity(1,1) primary key, CONSTIT_ID int not null, AMOUNT money, DTE datetime, POST_DATE datetime, REF varchar(255), TYPE int, PAYMENTMETHOD int, APPEALID int, CAMPAIGNID int, FUNDID int, PACKAGEID int, BACKOFFICEID int, PLEDGEID int, ANONYMOUS smallint default 0, BALANCE money, ACKNOWLEDGE int, ACKNOWLEDGEDATE datetime, DATECHANGED datetime)
GO
create table dbo.ACTIONS (ID int identity(1,1) primary key, RECORDS_ID int not null, DTE datetime, CATEGORY int, TYPE int, DESCRIPTION varchar(255), COMPLETED smallint default 0, COMPLETED_DATE datetime, FUNDRAISING smallint default 0, DEPARTMENT varchar(50), FAVORITE smallint default 0, DATE_ADDED datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.PARTICIPANTS (ID int identity(1,1) primary key, RECORDSID int, EVENTID int, REGISTRATION int, ISPARTICIPANT smallint default -1, ATTENDED smallint default 0, NOTES varchar(255), DISCOUNTAMT money, GUESTOF int, PARTYQUANTITY int, CREATIONDATE datetime, INVITATION int, ISGUEST smallint default 0, KEYNAME varchar(100), NAME varchar(100), USERIDFROMBVO int)
GO
create table dbo.FIELDDEFAULTS (ID int identity(1,1) primary key, FIELDDEFAULTSETSID int not null, METAOBJECTID int, FIELDNUMBER int not null, DEFAULTVALUE varchar(255))
GO
create table dbo.BATCHFIELDS (ID int identity(1,1) primary key, BATCHID int, METAOBJECTID int, FIELDNUMBER int, DEFAULTDATA varchar(255), HIDDEN smallint default 0, SEQUENCE int)
GO
create table dbo.BATCHTEMP (ID int identity(1,1) primary key, BATCHID int, CONSTIT_ID int, AMOUNT money, DTE datetime, TYPE int, PAYMENTMETHOD int, APPEALID int, CAMPAIGNID int, FUNDID int, PACKAGEID int, REF varchar(255))
GO
create table dbo.ACTIONNOTEPAD (NOTESID int identity(1,1) primary key, PARENTID int, NOTEPADDATE datetime, TYPE varchar(50), DESCRIPTION varchar(255), TITLE varchar(100), AUTHOR varchar(50), NOTES text, ACTUALNOTES text, IMPORTID varchar(20), BATCHNUMBER varchar(20), TAG varchar(50), DATE_ADDED datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.CONSTITUENT_CODES (ID int identity(1,1) primary key, CONSTIT_ID int, CODE varchar(50), DATE_FROM varchar(20), DATE_TO varchar(20))
GO
create table dbo.CODETABLES (CODETABLESID int primary key, NAME varchar(100), USESHORT smallint default 0, SHORTCHARS int)
GO
create table dbo.GIFTATTRIBUTES (ID int identity(1,1) primary key, PARENTID int not null, ATTRIBUTETYPESID int not null, TEXT varchar(255), NUM float, DATETIME datetime, TABLEENTRIESID int, BOOLEAN smallint, CURRENCY money, ATTRIBUTEDATE datetime, COMMENTS varchar(255), SEQUENCE int)
GO
create table dbo.GIFTTRIBUTES (ID int identity(1,1) primary key, GIFTID int, TRIBUTEID int, RECORDID int)
GO
create table dbo.GIFTTRIBUTEACKNOWLEDGEES (ID int identity(1,1) primary key, GIFTTRIBUTEID int, RELATIONSHIPID int, SELFACKNOWLEDGE smallint default 0)
GO
create table dbo.GIFTPARTICIPANTS (ID int identity(1,1) primary key, GIFTID int, PARTICIPANTSID int, AMOUNT money)
GO
create table dbo.QUERIES2 (QUERIESID int identity(1,1) primary key, NAME varchar(100), DESCRIPTION varchar(255), TYPE int, QFORMAT int, CATEGORIESID int, ADDEDBYID int, DATEADDED datetime, OTHERSEXECUTE smallint default -1, OTHERSMODIFY smallint default -1, HIDDEN smallint default 0, NUMRECORDS int default 0, IS_LIST smallint default 0, MERGEID1 int default 0, MERGEID2 int default 0, TABLEUSED smallint default 0, CREATEDFROM varchar(100))
GO
create table dbo.QUERYCATEGORIES (CATEGORIESID int identity(1,1) primary key, NAME varchar(100))
GO
create table dbo.QueryTypes (QueryTypeConst int primary key, DisplayText varchar(100))
GO
create table dbo.QUERY_SELECTFIELDS (ID int identity(1,1) primary key, QUERIESID int not null, SEQUENCE int, FIELDID int not null)
GO
create table dbo.QUERY_FILTERFIELDS (ID int identity(1,1) primary key, QUERIESID int not null, SEQUENCE int, FIELDID int not null, OPERATOR int not null, COMPARE int default 0, LPAREN smallint default 0, RPAREN smallint default 0, VALUE1 varchar(255), VALUE2 varchar(255))
GO
create table dbo.QUERY_SORTFIELDS (ID int identity(1,1) primary key, QUERIESID int not null, SEQUENCE int, FIELDID int not null, DIRECTION int default 1)
GO
create table dbo.SPECIAL_EVENT (ID int identity(1,1) primary key, EVENTID varchar(20), NAME varchar(100), START_DATE datetime, END_DATE datetime, START_TIME varchar(10), END_TIME varchar(10), CAPACITY int, INACTIVE smallint default 0, HIDDEN smallint default 0, USER1 varchar(255), EST_ATTENDANCE int, EST_REGISTRANTS int, CAMPAIGN_ID int, GiftDefaultsID int)
GO
create table dbo.CAMPAIGN (ID int identity(1,1) primary key, CAMPAIGN_ID varchar(20), DESCRIPTION varchar(100), INACTIVE smallint default 0, LIMITAPPEALS smallint default 0, LIMITFUNDS smallint default 0)
GO
create table dbo.CONSTIT_SOLICITORS (ID int identity(1,1) primary key, CONSTIT_ID int not null, SOLICITOR_ID int not null, SOLICITOR_TYPE int, DATE_FROM datetime, DATE_TO datetime, DATE_LAST_CHANGED datetime)
GO
create table dbo.EVENTPRICES (ID int identity(1,1) primary key, EVENTID int not null, UNIT int, GIFTAMOUNT money, RECEIPTAMOUNT money, SEQUENCE int, COMMENT varchar(255))
GO
create table dbo.CONSTITUENT (ID int identity(1,1) primary key, RECORDS_ID int, KEY_INDICATOR varchar(1), KEY_NAME varchar(100), FIRST_NAME varchar(50), MIDDLE_NAME varchar(50), ALIAS_NAME varchar(100), ALIAS_TYPE int, SEQUENCE int, SPOUSENAME varchar(100), SPOUSE_ID int)
GO
create table dbo.SECURITYSECTOR (ID int identity(1,1) primary key, SECURITYGROUP_ID int not null, TYPE int, SETTING_ID int, RIGHTS int)
GO
create table dbo.SECURITYREPORT (ID int identity(1,1) primary key, USERS_ID int, FEATURETYPE int)
GO
create procedure dbo.CreateGlobals as return 0
GO
create function dbo.ADDRESSLINE(@n int, @block varchar(255)) returns varchar(255) as begin declare @i int, @pos int, @rest varchar(255) set @rest = replace(isnull(@block, ''), char(13), '') set @i = 1 while @i < @n begin set @pos = charindex(char(10), @rest) if @pos = 0 return '' set @rest = substring(@rest, @pos + 1, 255) set @i = @i + 1 end set @pos = charindex(char(10), @rest) if @pos > 0 set @rest = left(@rest, @pos - 1) return @rest end
GO
create function dbo.BuildFullName2(@id int) returns varchar(255) as begin return (select case when KEY_INDICATOR = 'O' then isnull(ORG_NAME, LAST_NAME) else ltrim(isnull(FIRST_NAME, '') + ' ' + isnull(LAST_NAME, '')) end from dbo.RECORDS where ID = @id) end
GO
create function dbo.Query_ConstitName(@format int, @last varchar(100), @first varchar(50), @middle varchar(50), @org varchar(100), @key char(1), @constitid varchar(20)) returns varchar(255) as begin if @key = 'O' return isnull(@org, @last) if @format = 1 return isnull(@last, '') + ', ' + isnull(@first, '') return ltrim(isnull(@first, '') + ' ' + isnull(@last, '')) end
GO
create function dbo.Query_DateLastChanged(@constitaddressid int, @addressid int) returns datetime as begin declare @a datetime, @b datetime select @a = DATE_LAST_CHANGED from dbo.CONSTIT_ADDRESS where ID = @constitaddressid select @b = DATE_LAST_CHANGED from dbo.ADDRESS where ID = @addressid if @b is not null and (@a is null or @b > @a) return @b return @a end
GO
create function dbo.Gift_GetPledgePaid(@giftid int, @amount money, @asof int) returns money as begin return (select isnull(sum(AMOUNT), 0) from dbo.GIFT where PLEDGEID = @giftid) end
GO
create view dbo.GIFTSUMMARY as select R.ID as CONSTIT_ID, (select top 1 G.AMOUNT from dbo.GIFT G where G.CONSTIT_ID = R.ID order by G.DTE, G.ID) as FIRST_AMOUNT, (select min(G.DTE) from dbo.GIFT G where G.CONSTIT_ID = R.ID) as FIRST_DATE, (select top 1 G.AMOUNT from dbo.GIFT G where G.CONSTIT_ID = R.ID order by G.DTE desc, G.ID desc) as LAST_AMOUNT, (select max(G.DTE) from dbo.GIFT G where G.CONSTIT_ID = R.ID) as LAST_DATE, (select max(G.AMOUNT) from dbo.GIFT G where G.CONSTIT_ID = R.ID) as LARGEST_AMOUNT, (select top 1 G.DTE from dbo.GIFT G where G.CONSTIT_ID = R.ID order by G.AMOUNT desc, G.DTE, G.ID) as LARGEST_DATE from dbo.RECORDS R
GO
create table dbo.USERFAVORITES (USERFAVORITESID int identity(1,1) primary key, USERSID int, RECORDID int, RECORDTYPE int default 1)
GO
create table dbo.FUND (ID int identity(1,1) primary key, FUND_ID varchar(20), DESCRIPTION varchar(100), INACTIVE smallint default 0, LIMITCAMPAIGNS smallint default 0, LIMITAPPEALS smallint default 0)
GO
create table dbo.APPEAL (ID int identity(1,1) primary key, APPEAL_ID varchar(20), DESCRIPTION varchar(100), INACTIVE smallint default 0, LIMITCAMPAIGNS smallint default 0, LIMITFUNDS smallint default 0)
GO
create table dbo.PACKAGE (ID int identity(1,1) primary key, PACKAGE_ID varchar(20), DESCRIPTION varchar(100), INACTIVE smallint default 0, APPEAL_ID int)
GO
create table dbo.GivingHierarchy (CampaignId int, FundId int)
GO
create table dbo.CAMPAIGNAPPEALS (CAMPAIGNID int, APPEALID int)
GO
create table dbo.FUNDAPPEALS (FUNDID int, APPEALID int)
GO
create table dbo.BatchGift (BatchGiftID int identity(1,1) primary key, BatchHeaderID int)
GO
create table dbo.BatchParticipantGifts (ID int identity(1,1) primary key, BatchGiftID int, ParticipantsID int, AppliedAmount money, [Type] int)
GO
create view dbo.QBUSINESS as select R.*, (select top 1 CA.ID from dbo.CONSTIT_ADDRESS CA where CA.CONSTIT_ID = R.RELATION_ID and CA.PREFERRED <> 0) as CONSTIT_ADDRESS_ID from dbo.CONSTIT_RELATIONSHIPS R where R.KIND = 'O' and R.IS_PRIMARY <> 0

GO
create view dbo.QSPOUSE as select * from dbo.RECORDS
GO
create view dbo.SEARCHNAME as select ID as RECORDS_ID, KEY_INDICATOR, case when KEY_INDICATOR = 'O' then isnull(ORG_NAME, LAST_NAME) else LAST_NAME end as KEY_NAME, FIRST_NAME, MIDDLE_NAME from dbo.RECORDS
GO
create view dbo.QUERY_ORG_RELATIONSHIPS as select R.*, (select top 1 CA.ID from dbo.CONSTIT_ADDRESS CA where CA.CONSTIT_ID = R.RELATION_ID and CA.PREFERRED <> 0) as CONSTIT_ADDRESS_ID from dbo.CONSTIT_RELATIONSHIPS R where R.KIND = 'O'
GO
create function dbo.BuildFullName3(@last varchar(100), @first varchar(50), @middle varchar(50), @org varchar(100), @key char(1)) returns varchar(255) as begin if @key = 'O' return isnull(@org, @last) return ltrim(isnull(@first, '') + ' ' + isnull(@last, '')) end
GO
create view dbo.QCONSTITPHONES2 as select P.*, CA.CONSTIT_ID, TE.LONGDESCRIPTION as PHONETYPE_DESCRIPTION, TE.PHONETYPE from dbo.PHONES P inner join dbo.CONSTIT_ADDRESS_PHONES CAP on CAP.PHONESID = P.PHONESID inner join dbo.CONSTIT_ADDRESS CA on CA.ID = CAP.CONSTITADDRESSID left join dbo.TABLEENTRIES TE on TE.TABLEENTRIESID = P.PHONETYPEID
GO
create view dbo.QRELATIONPHONES2 as select P.*, B.CONSTIT_ID, TE.LONGDESCRIPTION as PHONETYPE_DESCRIPTION, TE.PHONETYPE from dbo.QBUSINESS B inner join dbo.CONSTIT_ADDRESS_PHONES CAP on CAP.CONSTITADDRESSID = B.CONSTIT_ADDRESS_ID inner join dbo.PHONES P on P.PHONESID = CAP.PHONESID left join dbo.TABLEENTRIES TE on TE.TABLEENTRIESID = P.PHONETYPEID
GO
create table dbo.PARTICIPANTATTRIBUTES (ID int identity(1,1) primary key, PARENTID int not null, ATTRIBUTETYPESID int not null, TEXT varchar(255), NUM float, DATETIME datetime, TABLEENTRIESID int, BOOLEAN smallint, CURRENCY money, CONSTITID int, ATTRIBUTEDATE datetime, COMMENTS varchar(255), SEQUENCE int)
GO
create view dbo.CONSTIT_PREFERRED_PHONES as select PHONESID, CONSTIT_ID from dbo.QCONSTITPHONES2 where isnull(PHONETYPE, 0) <> 3
GO
create view dbo.CONSTIT_PREFERRED_EMAILS as select PHONESID, CONSTIT_ID from dbo.QCONSTITPHONES2 where PHONETYPE = 3
GO
create table dbo.FINANCIALINFORMATION (ID int identity(1,1) primary key, RECORDS_ID int not null, AMOUNT money, LAST_UPDATED varchar(20), SOURCE_CODE varchar(100), PARTIAL_HASH varchar(100), INFO_TYPE varchar(100), NOTES text, SOURCE varchar(100))
GO
create table dbo.OTHERGIFTS (ID int identity(1,1) primary key, RECORDS_ID int not null, ORGANIZATION varchar(100), GIFT_DATE varchar(20), AMOUNT money, NOTES text, AUX_INFO varchar(100), PARTIAL_HASH varchar(100))
GO
create table dbo.MEDIA (ID int identity(1,1) primary key, RECORDS_ID int not null, TITLE varchar(50), DESCRIPTION varchar(255), MEDIA_TYPE varchar(100), MEDIA_DATE varchar(20), OBJECT text)
GO
-- 030's data services requests: one row per request sent, with its zip files
create table dbo.DES_REQUESTS (REQUEST_ID int identity(1,1) primary key, SERVICE_ID int not null, REQUEST_FILENAME varchar(255), REQUEST_PARAMETERS varchar(255), STATUS smallint default 0, DATE_ADDED datetime default getdate(), DATE_LAST_UPDATE_RUN datetime, LAST_UPDATE_CANCELED smallint default 0, REQUEST_FILE image, RESPONSE_FILE image, RESPONSE_TIMESTAMP datetime)
GO
-- the REApp application role of the RE7 install; its password is not in this repository (001 and 030 name it by
-- different placeholders), so the role is kept without one and activates with any
if not exists (select name from dbo.sysusers where name = 'REApp') exec sp_addapprole 'REApp', NULL
GO
