-- Stands in for the EE database schema: the tables the FE7/EA7 stand-in objects, 025's SQL and 027's
-- dbo.WebServ* procedures use, in the plainest form. Each batch starts with "-- object: <name>" and runs
-- only when object_id(<name>) is null.
-- object: dbo.Users
create table dbo.Users (UsersID int identity(1,1) primary key, NAME varchar(50), Password varchar(255), INACTIVE smallint default 0,
  USEEEFE7AUTHENTICATION smallint default -1, SID varchar(255), HasSupervisorRights smallint default 0, Logon varchar(255),
  UseWindowsAuthentication smallint default 0)
GO
-- object: dbo.SECURITYGROUPS7
create table dbo.SECURITYGROUPS7 (SECURITYGROUPS7ID int identity(1,1) primary key, NAME varchar(100), DateChanged datetime)
GO
-- object: dbo.SECURITYUSERS7
create table dbo.SECURITYUSERS7 (SECURITYUSERS7ID int identity(1,1) primary key, USERSID int, SECURITYGROUPS7ID int)
GO
-- object: dbo.SecurityModules7
create table dbo.SecurityModules7 (SecurityModules7ID int identity(1,1) primary key, SecurityGroups7ID int, SettingNumber int, Rights int)
GO
-- object: dbo.Security
create table dbo.Security (SettingID int identity(1,1) primary key, GroupType int, Available smallint, SystemMask int, ModuleNumber int,
  OptionNumber int, DefaultRights int)
GO
-- object: dbo.LOCKCONNECTIONS
create table dbo.LOCKCONNECTIONS (LOCKCONNECTIONSID int identity(1,1) primary key, CONNECTIONID int, USER_ID int, MODULENUM int,
  MACHINENAME varchar(255), DESCRIPTION varchar(255), SYSTEMID int, CONNECTTIME datetime)
GO
-- object: dbo.GENERAL_INFORMATION
create table dbo.GENERAL_INFORMATION (GENERAL_INFORMATIONID int identity(1,1) primary key, FULLNAME varchar(255), NUMUSERSALLOWED int,
  SERIALNUMBER varchar(50), COUNTRY varchar(50), DBVERSION int)
GO
-- object: dbo.TxtStream
create table dbo.TxtStream (TxtStreamID int identity(1,1) primary key, Name varchar(255))
GO
-- object: dbo.TxtBlock
create table dbo.TxtBlock (TxtBlockID int identity(1,1) primary key, TxtStreamID int, Txt text)
GO
-- object: dbo.CODETABLES
create table dbo.CODETABLES (CODETABLESID int identity(1,1) primary key, NAME varchar(100), ACTIVE smallint default -1, HIDDENSYSTEMTABLE smallint default 0)
GO
-- object: dbo.TABLEENTRIES
create table dbo.TABLEENTRIES (TABLEENTRIESID int identity(1,1) primary key, CODETABLESID int, DESCRIPTION varchar(100), ENTRYID varchar(20),
  ACTIVE smallint default -1, TABLESEQUENCE int)
GO
-- object: dbo.STATICTABLEENTRIES
create table dbo.STATICTABLEENTRIES (STATICTABLEENTRIESID int identity(1,1) primary key, TABLENUMBER int, ITEMID int, DESCRIPTION varchar(100), SEQUENCE int)
GO
-- object: dbo.ATTRIBUTETYPES
create table dbo.ATTRIBUTETYPES (ATTRIBUTETYPESID int identity(1,1) primary key, NAME varchar(100), DATATYPE int)
GO
-- object: dbo.EA7RECORDS
create table dbo.EA7RECORDS (EA7RECORDSID int identity(1,1) primary key, RECORDTYPE int, BIRTHDATE datetime, FIRSTNAME varchar(50), IMPORTID varchar(20),
  LASTNAME varchar(100), MIDDLENAME varchar(50), NAMEFORDISPLAY varchar(255), NICKNAME varchar(50), SUFFIX varchar(50), TITLE varchar(50),
  USERDEFINEDID varchar(20), ONLINEUSERID varchar(50), DATECHANGED datetime, DECEASED smallint default 0)
GO
-- object: dbo.EA7STUDENTS
create table dbo.EA7STUDENTS (EA7STUDENTSID int identity(1,1) primary key, EA7RECORDSID int, GRADELEVEL varchar(20))
GO
-- object: dbo.EA7PHONES
create table dbo.EA7PHONES (EA7PHONESID int identity(1,1) primary key, EA7RECORDSID int, CONTACTTYPEID int, CONTACTNUMBER varchar(100))
GO
-- object: dbo.EA7ADDRESSES
create table dbo.EA7ADDRESSES (EA7ADDRESSESID int identity(1,1) primary key, EA7RECORDSID int, ADDRESSBLOCK varchar(255), CITY varchar(50),
  STATE varchar(50), POSTCODE varchar(20), DATECHANGED datetime, PRIMARYADDRESS smallint default 0, ADDRESSTYPEID int, COUNTRYID int,
  DATEFROM datetime, DATETO datetime)
GO
-- object: dbo.EA7RELATIONSHIPS
create table dbo.EA7RELATIONSHIPS (EA7RELATIONSHIPSID int identity(1,1) primary key, EA7RECORDSID int, RELATIONRECORDSID int,
  RELATIONSHIPCODEID int, RECIPROCALCODEID int, EMERGENCYCONTACT smallint default 0, ALLOWNETCLASSROOMVIEW smallint default 0)
GO
-- object: dbo.EA7ACADEMICYEARS
create table dbo.EA7ACADEMICYEARS (EA7ACADEMICYEARSID int identity(1,1) primary key, SHORTDESC varchar(20), DESCRIPTION varchar(100),
  SCHOOLSID int, STARTDATE datetime, ENDDATE datetime, ALLOWFAWEBACCESS smallint default -1)
GO
-- object: dbo.EA7SESSIONS
create table dbo.EA7SESSIONS (EA7SESSIONSID int identity(1,1) primary key, EA7ACADEMICYEARSID int, DESCRIPTION varchar(100), LENGTHINTERMS int)
GO
-- object: dbo.EA7TERMS
create table dbo.EA7TERMS (EA7TERMSID int identity(1,1) primary key, EA7SESSIONSID int, DESCRIPTION varchar(100), STARTDATE datetime, ENDDATE datetime)
GO
-- object: dbo.EA7COURSES
create table dbo.EA7COURSES (EA7COURSESID int identity(1,1) primary key, COURSEID varchar(20), COURSENAME varchar(100), DESCRIPTION varchar(255),
  NOLONGEROFFERED smallint default 0, SCHOOLSID int, DATECHANGED datetime)
GO
-- object: dbo.EA7COURSEDEPARTMENTS
create table dbo.EA7COURSEDEPARTMENTS (EA7COURSEDEPARTMENTSID int identity(1,1) primary key, EA7COURSESID int, TABLEENTRIESID int)
GO
-- object: dbo.EA7COURSEFILTERS
create table dbo.EA7COURSEFILTERS (EA7COURSEFILTERSID int identity(1,1) primary key, EA7COURSESID int, FILTERTYPE int, INCLUDEOPTION int)
GO
-- object: dbo.EA7COURSEFILTERENTRIES
create table dbo.EA7COURSEFILTERENTRIES (EA7COURSEFILTERENTRIESID int identity(1,1) primary key, EA7COURSEFILTERSID int, TABLEENTRIESID int)
GO
-- object: dbo.EA7COURSESESSIONS
create table dbo.EA7COURSESESSIONS (EA7COURSESESSIONSID int identity(1,1) primary key, EA7COURSESID int, EA7SESSIONSID int)
GO
-- object: dbo.EA7COURSEATTRIBUTES
create table dbo.EA7COURSEATTRIBUTES (EA7COURSEATTRIBUTESID int identity(1,1) primary key, EA7COURSESID int, ATTRIBUTETYPESID int, VALUE varchar(255))
GO
-- object: dbo.EA7CLASSES
create table dbo.EA7CLASSES (EA7CLASSESID int identity(1,1) primary key, EA7COURSESID int, EA7SESSIONSID int, SECTION varchar(20))
GO
-- object: dbo.EA7CLASSTERMS
create table dbo.EA7CLASSTERMS (EA7CLASSTERMSID int identity(1,1) primary key, EA7CLASSESID int, EA7TERMSID int)
GO
-- object: dbo.EA7CLASSTERMMEETINGS
create table dbo.EA7CLASSTERMMEETINGS (EA7CLASSTERMMEETINGSID int identity(1,1) primary key, EA7CLASSTERMSID int, MEETINGDATE datetime)
GO
-- object: dbo.EA7CLASSFACULTY
create table dbo.EA7CLASSFACULTY (EA7CLASSFACULTYID int identity(1,1) primary key, EA7CLASSESID int, EA7RECORDSID int, DATECHANGED datetime)
GO
-- object: dbo.EA7STUDENTCOURSES
create table dbo.EA7STUDENTCOURSES (EA7STUDENTCOURSESID int identity(1,1) primary key, EA7STUDENTSID int, EA7CLASSESID int, EA7TERMSID int,
  EA7SESSIONSID int, LAUNCHSTATUS int default 1, DATEADDED datetime, DATEDROPPED datetime, DATECHANGED datetime)
GO
-- object: dbo.EA7ATTENDANCECODES
create table dbo.EA7ATTENDANCECODES (EA7ATTENDANCECODESID int identity(1,1) primary key, ALLOWDAILYENTRY smallint default -1, CODETYPE int,
  ATTENDANCECODE varchar(20), DESCRIPTION varchar(100), INACTIVE smallint default 0, ALLOWFACULTYENTRY smallint default -1)
GO
-- object: dbo.EA7ATTENDANCEBYCLASS
create table dbo.EA7ATTENDANCEBYCLASS (EA7ATTENDANCEBYCLASSID int identity(1,1) primary key, EA7STUDENTSID int, EA7CLASSTERMMEETINGSID int,
  EA7ATTENDANCECODESID int, ATTENDANCEDATE datetime)
GO
-- object: dbo.EA7ATTENDANCEBYDAY
create table dbo.EA7ATTENDANCEBYDAY (EA7ATTENDANCEBYDAYID int identity(1,1) primary key, EA7STUDENTSID int, EA7ATTENDANCECODESID int, ATTENDANCEDATE datetime)
GO
-- object: dbo.EA7MARKINGCOLUMNS
create table dbo.EA7MARKINGCOLUMNS (EA7MARKINGCOLUMNSID int identity(1,1) primary key, EA7SESSIONSID int, DESCRIPTION varchar(100),
  SHORTDESCRIPTION varchar(20), SEQUENCE int)
GO
-- object: dbo.EA7TRANSLATIONTABLES
create table dbo.EA7TRANSLATIONTABLES (EA7TRANSLATIONTABLESID int identity(1,1) primary key, NAME varchar(100),
  LOWESTNUMERICGRADEALLOWED decimal(9,2), HIGHESTNUMERICGRADEALLOWED decimal(9,2))
GO
-- object: dbo.EA7TRANSLATIONTABLEENTRIES
create table dbo.EA7TRANSLATIONTABLEENTRIES (EA7TRANSLATIONTABLEENTRIESID int identity(1,1) primary key, EA7TRANSLATIONTABLESID int,
  GRADE varchar(20), SEQUENCE int)
GO
-- object: dbo.EA7COURSEGRADINGINFOGRADES
create table dbo.EA7COURSEGRADINGINFOGRADES (EA7COURSEGRADINGINFOGRADESID int identity(1,1) primary key, EA7COURSESID int, EA7SESSIONSID int,
  EA7MARKINGCOLUMNSID int, VALUESALLOWED smallint, EA7TRANSLATIONTABLESID int, GRADEPOSTSTATUS tinyint default 1, CANEDITMC smallint default -1)
GO
-- object: dbo.EA7STUDENTGRADES
create table dbo.EA7STUDENTGRADES (EA7STUDENTGRADESID int identity(1,1) primary key, EA7STUDENTCOURSESID int, EA7MARKINGCOLUMNSID int,
  EA7TRANSLATIONTABLEENTRIESID int, GRADE varchar(20), GRADETYPE int,
  constraint IX_EA7STUDENTGRADES_EA7STUDENTCOURSESID_EA7MARKINGCOLUMNSID_UC unique (EA7STUDENTCOURSESID, EA7MARKINGCOLUMNSID))
GO
-- object: dbo.EA7STUDENTGRADEBOOKGRADES
create table dbo.EA7STUDENTGRADEBOOKGRADES (EA7STUDENTGRADEBOOKGRADESID int identity(1,1) primary key, EA7CLASSESID int, EA7MARKINGCOLUMNSID int,
  EA7STUDENTCOURSESID int, EA7COURSEGRADINGINFOGRADESID int, EA7STUDENTSID int, GRADE varchar(20), LASTUPDATEDATE datetime,
  constraint IX_EA7STUDENTGRADEBOOKGRADE_EA7CLASSESID_EA7MARKINGCOLUMNSID_EA7STUDENTSID_C_U unique (EA7CLASSESID, EA7MARKINGCOLUMNSID, EA7STUDENTSID))
GO
-- object: dbo.EA7NETSSOSETTINGS
create table dbo.EA7NETSSOSETTINGS (EA7NETSSOSETTINGSID int identity(1,1) primary key, SIGNINSYSTEM tinyint, SHAREDKEY varchar(255),
  USERNAMEPARAM varchar(20), TIMEPARAM varchar(20), MD5PARAM varchar(20), DELTA int, INCLUDEIP bit)
GO
-- object: dbo.CreateGlobals
create procedure dbo.CreateGlobals
as
begin
  set nocount on
  return 0
end
GO
