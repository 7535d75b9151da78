-- Try data for the RE7 database of the stand-in (a sample database: serial WRE11111). Loaded by
-- Host.StandIn.CreateTables(sd, True) only into an empty database. Test or try data, no fixed answers.
insert into dbo.GENERAL_INFORMATION (ORGANIZATION_NAME, SERIAL_NUMBER, NUMUSERSALLOWED, ADDRESS_BLOCK, CITY, STATE, POST_CODE, COUNTRY, PHONE, SAMPDATA, DB_VERSION) values ('Sample Organization', 'WRE11111', 5, '100 Main Street', 'Charleston', 'SC', '29401', 1, '843-555-0100', -1, 796)
GO
insert into dbo.PRODUCTS (PRODUCTID) values (20)
GO
insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('Supervisor', 'admin', -1)
GO
insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('User1', 'user1', 0)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE) values (5001, 'United States', 'US', -1, 1)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE) values (5002, 'Home', 'H', -1, 1)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE) values (5002, 'Business', 'B', -1, 2)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE, PHONETYPE, FORMAT) values (5014, 'Home', 'H', -1, 1, 1, 1)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE, PHONETYPE, FORMAT) values (5014, 'Business', 'B', -1, 2, 1, 1)
GO
insert into dbo.TABLEENTRIES (CODETABLESID, LONGDESCRIPTION, SHORTDESCRIPTION, ACTIVE, SEQUENCE, PHONETYPE, FORMAT) values (5014, 'Email', 'E', -1, 3, 3, 0)
GO
insert into dbo.ATTRIBUTETYPES (DESCRIPTION, RECORDTYPE, TYPEOFDATA, SEQUENCE) values ('EIN', 1, 1, 1)
GO
-- the host's static table of event registration statuses (REGISTRATION_STATUS, 9), whose items participants keep
insert into dbo.STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION) values (9, 1, 'Registered')
GO
insert into dbo.STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION) values (9, 2, 'Do Not Register')
GO
insert into dbo.RECORDS (CONSTITUENT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, BIRTH_DATE, DATE_ADDED, DATE_LAST_CHANGED) values ('1', 'I', 'Robert', 'Hernandez', '19600412', '2024-01-15', '2024-01-15')
GO
insert into dbo.RECORDS (CONSTITUENT_ID, KEY_INDICATOR, ORG_NAME, LAST_NAME, DATE_ADDED, DATE_LAST_CHANGED) values ('2', 'O', 'Harbor Food Bank', 'Harbor Food Bank', '2024-01-15', '2024-01-15')
GO
insert into dbo.ADDRESS (ADDRESS_BLOCK, CITY, STATE, POST_CODE, COUNTRY) values ('12 Oak Lane', 'Charleston', 'SC', '29403', 1)
GO
insert into dbo.CONSTIT_ADDRESS (CONSTIT_ID, ADDRESS_ID, TYPE, PREFERRED, SEQUENCE) values (1, 1, 2, -1, 1)
GO
insert into dbo.PHONES (NUM, PHONETYPEID) values ('843-555-0142', 4)
GO
insert into dbo.CONSTIT_ADDRESS_PHONES (CONSTITADDRESSID, PHONESID, SEQUENCE) values (1, 1, 1)
GO
insert into dbo.CONSTITUENTATTRIBUTES (PARENTID, ATTRIBUTETYPESID, TEXT, SEQUENCE) values (2, 1, '57-1234567', 1)
GO
insert into dbo.COUNTRY_CODES (TABLEENTRIESID, DESCRIPTION, SHORTDESCRIPTION, EXCHANGERATE, SYMBOL, PLACEMENT, DECIMAL_DIGITS, DECIMAL_SEPARATOR, THOUSAND_SEPARATOR) values (1, 'United States', 'US', 1, '$', 0, 2, '.', ',')
GO
insert into dbo.GENERAL_INFORMATION_CM (RE_ENTERPRISE, CurrentDBVersion, RADIX) values (0, 796, 'AAECAwQFBgcICQoLDA0OD/g+0ZIC/pQEwm2Ddd9PwwD9df9pPZXitjES7bpnlSZe')
GO
insert into dbo.SECURITYGROUP (NAME, Date_Last_Changed) values ('Staff', '2024-01-15')
GO
insert into dbo.SECURITYUSER (SECURITYGROUP_ID, USERS_ID) values (1, 2)
GO
insert into dbo.SECURITYSECTOR (SECURITYGROUP_ID, TYPE, SETTING_ID, RIGHTS) values (1, 1, 1, 15)
GO
insert into dbo.SECURITYSECTOR (SECURITYGROUP_ID, TYPE, SETTING_ID, RIGHTS) values (1, 1, 18, 15)
GO
-- the users' data-entry colours (Win32 BGR values; light yellow), which the plug-in forms paint their name and address fields with
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (1, 1, '14745599')
GO
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (1, 2, '14745599')
GO
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (1, 3, '14745599')
GO
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (2, 1, '14745599')
GO
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (2, 2, '14745599')
GO
insert into dbo.USERPREFERENCES (USER_ID, FIELDID, VALUE) values (2, 3, '14745599')
