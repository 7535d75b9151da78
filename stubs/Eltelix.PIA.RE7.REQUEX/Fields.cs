// Stands in for the RE7 query engine's field catalog: which table and column each query field id
// (the ids the callers pass to SelectFields/FilterFields/SortFields.add) stands for in the stand-in
// RE7 database, and how the tables join.
using System;
using System.Collections.Generic;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    internal sealed class FieldDef
    {
        internal int Id;
        internal string Table, Expr, Name;
        internal char Kind;   // N number, S text, D date, B yes/no flag (-1/0)
        internal string FilterExpr;   // where a filter compares another expression than the select shows
    }

    internal static class Catalog
    {
        private static readonly Dictionary<int, FieldDef> Fields = new Dictionary<int, FieldDef>();

        private const string ConstitName = "CASE WHEN RECORDS.KEY_INDICATOR = 'O' THEN RECORDS.ORG_NAME ELSE LTRIM(ISNULL(RECORDS.FIRST_NAME, '') + ' ' + ISNULL(RECORDS.LAST_NAME, '')) END";

        private static void F(int id, string table, string column, string name, char kind)
        {
            Fields[id] = new FieldDef { Id = id, Table = table, Expr = column.IndexOfAny(new[] { ' ', '(' }) >= 0 ? column : table + "." + column, Name = name, Kind = kind };
        }

        /// <summary>A code table field: selected as its entry's description, filtered by the entry's ID.</summary>
        private static void T(int id, string table, string column, string name, string describedBy = null)
        {
            if (describedBy != null) { Fields[id] = new FieldDef { Id = id, Table = table, Expr = table + "." + describedBy, FilterExpr = table + "." + column, Name = name, Kind = 'N' }; return; }
            // (lower case: 001 RP puts a column after every upper-case "SELECT")
            Fields[id] = new FieldDef { Id = id, Table = table, Expr = "(select TE.LONGDESCRIPTION from DBO.TABLEENTRIES AS TE where TE.TABLEENTRIESID = " + table + "." + column + ")", FilterExpr = table + "." + column, Name = name, Kind = 'N' };
        }

        /// <summary>The description of the code table entry a column holds.</summary>
        // (a line break after SELECT: callers put their own columns after the first "SELECT " of the statement)
        private static string Describe(string column) => "(SELECT\nTE.LONGDESCRIPTION FROM DBO.TABLEENTRIES AS TE WHERE TE.TABLEENTRIESID = " + column + ")";

        static Catalog()
        {
            // Constituents (001's ConstituentQueryFields numbers).
            F(349, "RECORDS", "ID", "System Record ID", 'N');
            F(350, "RECORDS", "IMPORT_ID", "Import ID", 'S');
            F(354, "RECORDS", "KEY_INDICATOR", "Key Indicator", 'S');
            F(335, "RECORDS", "DATE_LAST_CHANGED", "Date Last Changed", 'D');
            F(425, "RECORDS", "CONSTITUENT_ID", "Constituent ID", 'S');
            F(597, "RECORDS", ConstitName, "Name", 'S');
            F(424, "RECORDS", "FIRST_NAME", "First Name", 'S');
            F(423, "RECORDS", "MIDDLE_NAME", "Middle Name", 'S');
            F(422, "RECORDS", "LAST_NAME", "Last Name", 'S');
            F(358, "RECORDS", "MAIDEN_NAME", "Maiden Name", 'S');
            F(370, "RECORDS", "NICKNAME", "Nickname", 'S');
            F(752, "RECORDS", "BIRTH_DATE", "Birth Date", 'S');
            F(1527, "RECORDS", "DECEASED", "Deceased", 'B');
            F(734, "RECORDS", "DECEASED_DATE", "Deceased Date", 'S');
            F(884, "RECORDS", "TITLE_1", "Title 1", 'N');
            F(886, "RECORDS", "SUFFIX_1", "Suffix 1", 'N');
            F(101488, "RECORDS", "NO_EMAIL", "Requests No E-mail", 'B');
            // No constituent security in the stand-in: every constituent can be viewed (-1).
            F(2397, "RECORDS", "(-1)", "User Can View Constituent", 'B');
            // Preferred address.
            F(482, "ADDRESS", "ADDRESS_BLOCK", "Preferred Address Lines", 'S');
            F(486, "ADDRESS", "CITY", "Preferred City", 'S');
            F(791, "ADDRESS", "STATE", "Preferred State", 'S');
            F(484, "ADDRESS", "POST_CODE", "Preferred ZIP", 'S');
            F(13529, "ADDRESS", "COUNTRY", "Preferred Country", 'N');
            F(13530, "ADDRESS", "COUNTY", "Preferred County", 'N');
            F(13535, "ADDRESS", "SUBURB", "Preferred Suburb", 'S');
            F(96638, "ADDRESS", "NZCITY", "Preferred NZ City", 'S');
            F(698, "CONSTIT_ADDRESS", "TYPE", "Preferred Address Type", 'N');
            F(13562, "CONSTIT_ADDRESS", "SEND_MAIL", "Send Mail to This Address", 'B');
            F(13586, "CONSTIT_ADDRESS", "TYPE", "Address Type", 'N');
            F(13579, "CONSTIT_ADDRESS", "DATE_FROM", "Address Valid From", 'D');
            F(13580, "CONSTIT_ADDRESS", "DATE_TO", "Address Valid To", 'D');
            // Gifts (GiftQueryFields).
            F(69540, "RECORDS", "ID", "Constituent System Record ID", 'N');   // the gift's donor
            F(4572, "RECORDS", ConstitName, "Constituent Name", 'S');
            F(4542, "RECORDS", "KEY_INDICATOR", "Constituent Key Indicator", 'S');
            F(649, "GIFT", "AMOUNT", "Gift Amount", 'N');
            F(536, "GIFT", "DTE", "Gift Date", 'D');
            F(559, "GIFT", "REF", "Gift Reference", 'S');
            F(639, "GIFT", "TYPE", "Gift Type", 'N');
            F(3163, "GIFT", "ACKNOWLEDGE", "Acknowledge", 'N');
            F(3164, "GIFT", "ACKNOWLEDGEDATE", "Acknowledge Date", 'D');
            // Actions (ActionQueryFields).
            F(1437, "ACTIONS", "ID", "System Record ID", 'N');
            F(69541, "RECORDS", "ID", "Constituent System Record ID", 'N');
            F(2696, "RECORDS", ConstitName, "Constituent Name", 'S');
            F(2666, "RECORDS", "KEY_INDICATOR", "Constituent Key Indicator", 'S');
            F(1436, "ACTIONS", "DTE", "Action Date", 'D');
            F(1468, "ACTIONS", "CATEGORY", "Action Category", 'N');
            F(1469, "ACTIONS", "TYPE", "Action Type", 'N');
            F(2406, "ACTIONS", "COMPLETED", "Completed", 'B');
            // Events (EventQueryFields, REGIK).
            F(954, "SPECIAL_EVENT", "ID", "System Record ID", 'N');
            F(956, "SPECIAL_EVENT", "NAME", "Event Name", 'S');
            F(964, "SPECIAL_EVENT", "EVENTID", "Event ID", 'S');
            F(1037, "SPECIAL_EVENT", "INACTIVE", "Inactive", 'B');
            F(958, "SPECIAL_EVENT", "START_DATE", "Start Date", 'D');
            F(950, "SPECIAL_EVENT", "END_DATE", "End Date", 'D');
            F(959, "SPECIAL_EVENT", "START_TIME", "Start Time", 'S');
            F(951, "SPECIAL_EVENT", "END_TIME", "End Time", 'S');
            F(946, "SPECIAL_EVENT", "CAPACITY", "Capacity", 'N');
            F(1038, "SPECIAL_EVENT", "HIDDEN", "Hidden", 'B');
            F(1039, "SPECIAL_EVENT", "USER1", "User 1", 'S');
            F(1040, "SPECIAL_EVENT", "EST_ATTENDANCE", "Estimated Attendance", 'N');
            F(1041, "SPECIAL_EVENT", "EST_REGISTRANTS", "Estimated Registrants", 'N');
            F(1811, "TABLEENTRIES", "LONGDESCRIPTION", "Price Unit", 'S');
            F(1812, "SPECIAL_EVENT_EVENTPRICES", "GIFTAMOUNT", "Price Gift Amount", 'N');
            F(1813, "SPECIAL_EVENT_EVENTPRICES", "RECEIPTAMOUNT", "Price Receipt Amount", 'N');
            F(1814, "SPECIAL_EVENT_EVENTPRICES", "COMMENT", "Price Comment", 'S');
            F(103629, "CAMPAIGN", "CAMPAIGN_ID", "Campaign ID", 'S');
            F(104041, "CAMPAIGN", "DESCRIPTION", "Campaign Description", 'S');
            // Constituent attributes (001 ConstituentRequest, bbQueryConstitAttr; 001 adds its own columns on the
            // joined tables' aliases T_1 = CONSTITUENTATTRIBUTES, T_2 = ATTRIBUTETYPES).
            F((int)ESQLFields.cf_CONSTITID, "RECORDS", "ID", "Constituent System Record ID", 'N');
            F((int)ESQLFields.cf_CONSTIT_ATTRIBUTEID, "CONSTITUENTATTRIBUTES", "CAST(CONSTITUENTATTRIBUTES.ID AS varchar(12))", "Attribute System Record ID", 'S');   // 001 reads it as text
            // (001 reads its attribute list's select fields cf_VALUE, cf_TYPEOFDATA, cf_TABLEENTRIESID as category, comments, date)
            F((int)ESQLFields.cf_VALUE, "ATTRIBUTETYPES", "DESCRIPTION", "Attribute Category", 'S');
            F((int)ESQLFields.cf_TABLEENTRIESID, "CONSTITUENTATTRIBUTES", "ATTRIBUTEDATE", "Attribute Date", 'D');
            F((int)ESQLFields.cf_DATE, "CONSTITUENTATTRIBUTES", "ATTRIBUTEDATE", "Attribute Date", 'D');
            F((int)ESQLFields.cf_DESCRIPTION, "CONSTITUENTATTRIBUTES", "COMMENTS", "Attribute Comments", 'S');
            F((int)ESQLFields.cf_TYPEOFDATA, "CONSTITUENTATTRIBUTES", "COMMENTS", "Attribute Comments", 'S');
            F((int)ESQLFields.cf_TYPE, "ATTRIBUTETYPES", "DESCRIPTION", "Attribute Category", 'S');
            F(14339, "CONSTITUENTATTRIBUTES", "TEXT", "Attribute Value", 'S');            // 014's numbers
            F(14340, "ATTRIBUTETYPES", "TYPEOFDATA", "Attribute Type of Data", 'N');
            F(14341, "CONSTITUENTATTRIBUTES", "TABLEENTRIESID", "Attribute Table Entry", 'N');
            // 001's custom solicitor query (bbQTCUSTOM; 001 Common.Query.FieldID): a constituent's solicitors.
            const string SolicitorName = "CASE WHEN SOLICITOR.KEY_INDICATOR = 'O' THEN SOLICITOR.ORG_NAME ELSE LTRIM(ISNULL(SOLICITOR.FIRST_NAME, '') + ' ' + ISNULL(SOLICITOR.LAST_NAME, '')) END";
            F(910001, "CONSTIT_SOLICITORS", "SOLICITOR_ID", "Solicitor System Record ID", 'N');
            F(910002, "SOLICITOR", SolicitorName, "Solicitor Name", 'S');
            F(910003, "TABLEENTRIES", "LONGDESCRIPTION", "Solicitor Type", 'S');
            F(910004, "CONSTIT_SOLICITORS", "DATE_FROM", "Solicitor Date From", 'D');
            F(910005, "CONSTIT_SOLICITORS", "DATE_TO", "Solicitor Date To", 'D');
            F(910006, "CONSTIT_SOLICITORS", "CONSTIT_ID", "Constituent System Record ID", 'N');
            F(910007, "RECORDS", "(CASE WHEN RECORDS.KEY_INDICATOR = 'I' THEN 1 ELSE 0 END)", "Constituent Is Individual", 'N');
            F(910008, "TABLEENTRIES", "CODETABLESID", "Solicitor Type Code Table", 'N');
            F(910009, "CONSTIT_SOLICITORS", "SOLICITOR_TYPE", "Solicitor Type ID", 'N');
            // Spouse (the spouse's own RECORDS row, SPOUSE).
            const string SpouseName = "CASE WHEN SPOUSE.KEY_INDICATOR = 'O' THEN SPOUSE.ORG_NAME ELSE LTRIM(ISNULL(SPOUSE.FIRST_NAME, '') + ' ' + ISNULL(SPOUSE.LAST_NAME, '')) END";
            F(89939, "RECORDS", "SPOUSE_ID", "Spouse System Record ID", 'N');
            F(89902, "SPOUSE", SpouseName, "Spouse Name", 'S');
            F(89900, "SPOUSE", "FIRST_NAME", "Spouse First Name", 'S');
            F(89911, "SPOUSE", "LAST_NAME", "Spouse Last Name", 'S');
            F(89919, "SPOUSE", "MIDDLE_NAME", "Spouse Middle Name", 'S');
            F(89923, "SPOUSE", "NICKNAME", "Spouse Nickname", 'S');
            F(89897, "SPOUSE", "DECEASED", "Spouse Deceased", 'B');
            F(89898, "SPOUSE", "DECEASED_DATE", "Spouse Deceased Date", 'S');
            F(89891, "SPOUSE", "BIRTH_DATE", "Spouse Birth Date", 'S');
            F(89941, "SPOUSE", "TITLE_1", "Spouse Title 1", 'N');
            F(89936, "SPOUSE", "SUFFIX_1", "Spouse Suffix 1", 'N');
            F(89903, "SPOUSE", "SEX", "Spouse Gender", 'N');
            F(131001, "SPOUSE", "IS_CONSTITUENT", "Spouse Is a Constituent", 'B');
            // Any address of the constituent (LO), its phones and e-mail addresses, constituent codes, relationships.
            F(13587, "ADDRESS", "ADDRESS_BLOCK", "Address Lines", 'S');
            F(13589, "ADDRESS", "CITY", "City", 'S');
            F(13595, "ADDRESS", "STATE", "State", 'S');
            F(13597, "ADDRESS", "POST_CODE", "ZIP", 'S');
            F(13591, "ADDRESS", "COUNTRY", "Country", 'N');
            F(95151, "CONSTIT_ADDRESS", "DATE_ADDED", "Address Date Added", 'D');
            F(13576, "CONSTIT_ADDRESS", "SEASONAL", "Seasonal Address", 'B');
            F(131221, "QCONSTITPHONES2", "NUM", "Phone Number / E-mail Address", 'S');
            T(131222, "QCONSTITPHONES2", "PHONETYPEID", "Phone Type", "PHONETYPE_DESCRIPTION");
            F(131224, "QCONSTITPHONES2", "INACTIVE", "Phone Inactive", 'B');
            F(71939, "CONSTITUENT_CODES", "CODE", "Constituency Description", 'S');
            F(2214, "CONSTITUENT_CODES", "DATE_FROM", "Constituency From Date", 'S');
            F(2215, "CONSTITUENT_CODES", "DATE_TO", "Constituency To Date", 'S');
            F(4068, "CONSTIT_RELATIONSHIPS", "NAME", "Relationship Name", 'S');
            F(14490, "CONSTIT_RELATIONSHIPS", "RELATION_ID", "Relationship System Record ID", 'N');
            F(14482, "CONSTIT_RELATIONSHIPS", "POSITION", "Relationship Position", 'S');
            // Gift lists and balance.
            F(1519, "GIFT", "AMOUNT", "Amount to Credit", 'N');
            F(102589, "GIFT", "BALANCE", "Pledge Balance", 'N');
            F(89483, "GIFT", "FUNDID", "Fund", 'N');
            F(89484, "GIFT", "APPEALID", "Appeal", 'N');
            F(89485, "GIFT", "CAMPAIGNID", "Campaign", 'N');
            // Event participants (ParticipantQueryFields) and their registration fees.
            F(27958, "PARTICIPANTS", "EVENTID", "Event System Record ID", 'N');
            F(69538, "PARTICIPANTS", "RECORDSID", "Participant Records ID", 'N');
            F(1275, "PARTICIPANTS", "REGISTRATION", "Registration", 'N');
            F(1181, "PARTICIPANTS", "ATTENDED", "Attended", 'B');
            F(99069, "PARTICIPANTS", "ISPARTICIPANT", "Participation", 'B');
            F(72558, "PARTICIPANTS", "GUESTOF", "Guest Of", 'N');
            F(1765, "RECORDS", ConstitName, "Participant Name", 'S');
            F(1256, "RECORDS", "FIRST_NAME", "Participant First Name", 'S');
            F(94310, "RECORDS", "LAST_NAME", "Participant Last Name", 'S');
            F(94309, "RECORDS", "ORG_NAME", "Participant Organization Name", 'S');
            F(7084, "RECORDS", "KEY_INDICATOR", "Participant Key Indicator", 'S');
            F(1865, "ADDRESS", "ADDRESS_BLOCK", "Participant Address Lines", 'S');
            F(1771, "ADDRESS", "CITY", "Participant City", 'S');
            F(1772, "ADDRESS", "STATE", "Participant State", 'S');
            F(1773, "ADDRESS", "POST_CODE", "Participant ZIP", 'S');
            F(1775, "ADDRESS", "COUNTRY", "Participant Country", 'N');
            F(98856, "ADDRESS", "NZCITY", "Participant NZ City", 'S');
            F(2286, "ADDRESS", "SUBURB", "Participant NZ Suburb", 'S');
            // The fee's unit: its price's unit description (lower case: 001 Events puts its columns after "SELECT " and tests for "WHERE").
            F(27639, "PARTICIPANTFEES", "(select TE.LONGDESCRIPTION from DBO.EVENTPRICES AS EP inner join DBO.TABLEENTRIES AS TE on TE.TABLEENTRIESID = EP.UNIT where EP.ID = PARTICIPANTFEES.EVENTPRICESID)", "Registration Fee Unit", 'S');
            F(27621, "PARTICIPANTFEES", "NUMBEROFUNITS", "Registration Fee Number of Units", 'N');
            F(27620, "PARTICIPANTFEES", "GIFTAMOUNT", "Registration Fee Gift Amount", 'N');
            F(27622, "PARTICIPANTFEES", "RECEIPTAMOUNT", "Registration Fee Receipt Amount", 'N');
            F(27619, "PARTICIPANTFEES", "COMMENTDATE", "Registration Fee Date", 'D');
            F(27618, "PARTICIPANTFEES", "COMMENTS", "Registration Fee Comments", 'S');
            // The rest of LO's changed-records select list (001 LO/ConstituentRequestGet).
            F(887, "RECORDS", "SUFFIX_2", "Suffix 2", 'N');
            F(132294, "RECORDS", "SEX", "Gender", 'N');
            F(755, "RECORDS", "MARITAL_STATUS", "Marital Status", 'N');
            F(758, "RECORDS", "ETHNICITY", "Ethnicity", 'N');
            F(759, "RECORDS", "RELIGION", "Religion", 'N');
            F(376, "RECORDS", "PRIMARY_SALUTATION_ID", "Salutation ID", 'N');
            F(689, "RECORDS", "PRIMARY_SALUTATION", "Salutation", 'S');
            F(692, "RECORDS", "PRIMARY_SALUTATION_EDITABLE", "Salutation Editable", 'B');
            F(375, "RECORDS", "PRIMARY_ADDRESSEE_ID", "Addressee ID", 'N');
            F(690, "RECORDS", "PRIMARY_ADDRESSEE", "Addressee", 'S');
            F(691, "RECORDS", "PRIMARY_ADDRESSEE_EDITABLE", "Addressee Editable", 'B');
            F(859, "ADDRESS", "DBO.ADDRESSLINE(1, ADDRESS.ADDRESS_BLOCK)", "Preferred Address Line 1", 'S');
            F(860, "ADDRESS", "DBO.ADDRESSLINE(2, ADDRESS.ADDRESS_BLOCK)", "Preferred Address Line 2", 'S');
            F(861, "ADDRESS", "DBO.ADDRESSLINE(3, ADDRESS.ADDRESS_BLOCK)", "Preferred Address Line 3", 'S');
            F(94543, "CONSTIT_ADDRESS", "IMPORT_ID", "Preferred Address Import ID", 'S');
            F(89905, "SPOUSE", "IMPORT_ID", "Spouse Import ID", 'S');
            F(90696, "BUSINESS", "NAME", "Business", 'S');
            F(90697, "BUSINESS", "POSITION", "Position", 'S');
            F(94314, "BUSINESS", "PROFESSION", "Profession", 'S');
            F(90706, "BUSINESS", "DBO.ADDRESSLINE(1, BUSINESS.ADDRESS_BLOCK)", "Business Address Line 1", 'S');
            F(90707, "BUSINESS", "DBO.ADDRESSLINE(2, BUSINESS.ADDRESS_BLOCK)", "Business Address Line 2", 'S');
            F(90708, "BUSINESS", "DBO.ADDRESSLINE(3, BUSINESS.ADDRESS_BLOCK)", "Business Address Line 3", 'S');
            F(90712, "BUSINESS", "ADDRESS_BLOCK", "Business Address Lines", 'S');
            F(90714, "BUSINESS", "CITY", "Business City", 'S');
            F(90725, "BUSINESS", "STATE", "Business State", 'S');
            F(90730, "BUSINESS", "POST_CODE", "Business ZIP", 'S');
            F(90716, "BUSINESS", "COUNTRY", "Business Country", 'N');
            F(68098, "GIFTSUMMARY", "FIRST_AMOUNT", "First Gift Amount", 'N');
            F(68100, "GIFTSUMMARY", "FIRST_DATE", "First Gift Date", 'D');
            F(68584, "GIFTSUMMARY", "LAST_AMOUNT", "Last Gift Amount", 'N');
            F(68586, "GIFTSUMMARY", "LAST_DATE", "Last Gift Date", 'D');
            F(69474, "GIFTSUMMARY", "LARGEST_AMOUNT", "Largest Gift Amount", 'N');
            F(69476, "GIFTSUMMARY", "LARGEST_DATE", "Largest Gift Date", 'D');
            // 001 RP's solicitor sync query (bbQTSolicitorSync): a constituent's solicitors, titles and suffixes as their descriptions.
            F(395246, "CONSTIT_SOLICITORS", "SOLICITOR_ID", "Solicitor System Record ID", 'N');
            F(4544, "SOLICITOR", "FIRST_NAME", "Solicitor First Name", 'S');
            F(4547, "SOLICITOR", "MIDDLE_NAME", "Solicitor Middle Name", 'S');
            F(4546, "SOLICITOR", "LAST_NAME", "Solicitor Last Name", 'S');
            F(4548, "SOLICITOR", Describe("SOLICITOR.SUFFIX_1"), "Solicitor Suffix 1", 'S');
            F(4549, "SOLICITOR", Describe("SOLICITOR.SUFFIX_2"), "Solicitor Suffix 2", 'S');
            F(4550, "SOLICITOR", Describe("SOLICITOR.TITLE_1"), "Solicitor Title 1", 'S');
            F(4551, "SOLICITOR", Describe("SOLICITOR.TITLE_2"), "Solicitor Title 2", 'S');
            F(4568, "CONSTIT_SOLICITORS", "SOLICITOR_TYPE", "Solicitor Type ID", 'N');
            F(4563, "CONSTIT_SOLICITORS", "DATE_FROM", "Solicitor Date From", 'D');
            F(4564, "CONSTIT_SOLICITORS", "DATE_TO", "Solicitor Date To", 'D');
            F(89937, "SPOUSE", "SUFFIX_2", "Spouse Suffix 2", 'N');
            F(89906, "SPOUSE", "INACTIVE", "Spouse Inactive", 'B');
            F(89942, "SPOUSE", "TITLE_2", "Spouse Title 2", 'N');
            F(881, "RECORDS", "SEX", "Gender", 'N');
            F(409, "RECORDS", "INACTIVE", "Inactive", 'B');
            F(14300, "RECORDS", "ORG_NAME", "Organization Name", 'S');
            F(4123, "ORGRELATION", "NAME", "Organization Relationship Name", 'S');
            F(14640, "ORGRELATION", "RELATION_ID", "Organization Relationship System Record ID", 'N');
            // The current user's favourites (001's own SQL: dbo.UserFavorites UsersID, RecordID; RECORDTYPE 1 constituent,
            // 2 gift, 3 action); -1 when the record is one.
            F(130950, "FAVCONSTIT", "(CASE WHEN FAVCONSTIT.USERFAVORITESID IS NULL THEN 0 ELSE -1 END)", "Is Favorite", 'B');
            F((int)ESQLFields.pa_FAVORITESONLY_FILTER, "FAVCONSTIT", "(CASE WHEN FAVCONSTIT.USERFAVORITESID IS NULL THEN 0 ELSE -1 END)", "Favorites Only", 'B');
            F(130952, "FAVGIFT", "(CASE WHEN FAVGIFT.USERFAVORITESID IS NULL THEN 0 ELSE -1 END)", "Is Favorite", 'B');
            F(130951, "FAVACTION", "(CASE WHEN FAVACTION.USERFAVORITESID IS NULL THEN 0 ELSE -1 END)", "Is Favorite", 'B');
            // 001 RP's individual search and information (CoreINDFields, bbREField ids of 016's own numbering).
            const string Age = "(YEAR(GETDATE()) - CAST(LEFT(RECORDS.BIRTH_DATE, 4) AS INT))";
            F(930001, "BUSINESS", "NAME", "Business Name", 'S');
            F(930002, "RECORDS", Age, "Age", 'N');
            F(930003, "RECORDS", Describe("RECORDS.SUFFIX_1"), "Suffix 1", 'S');
            F(930004, "RECORDS", "MAIDEN_NAME", "Married Last Name", 'S');
            F(930005, "RECORDS", "CONSTITUENT_ID", "Constituent ID", 'S');
            F(930006, "RECORDS", "(NULL)", "Class Of", 'N');
            F(930007, "RECORDS", "INACTIVE", "Inactive", 'B');
            F(930008, "RECORDS", "ID", "Record ID", 'N');
            F(930009, "SPOUSE", "FIRST_NAME", "Spouse First Name", 'S');
            F(930010, "SPOUSE", "LAST_NAME", "Spouse Last Name", 'S');
            F(930011, "SPOUSE", "ORG_NAME", "Spouse Organization Name", 'S');
            F(930012, "SPOUSE", "MAIDEN_NAME", "Spouse Previous Last Name", 'S');
            F(930013, "SPOUSE", SpouseName, "Spouse Name", 'S');
            F(930014, "ADDRESS", "STATE", "Preferred State", 'S');
            F(931001, "BUSINESS", "ADDRESS_BLOCK", "Business Address Lines", 'S');
            F(931002, "BUSINESS", "(NULL)", "Business Address Type", 'N');
            F(931003, "BUSINESS", "CITY", "Business City", 'S');
            F(931004, "BUSINESS", "COUNTRY", "Business Country", 'N');
            F(931005, "BUSINESS", "NAME", "Business Name", 'S');
            F(931006, "BUSINESS", "STATE", "Business State", 'S');
            F(931007, "BUSINESS", "POST_CODE", "Business ZIP", 'S');
            F(931008, "RECORDS", Age, "Age", 'N');
            F(931009, "RECORDS", "SEX", "Gender", 'N');
            F(931010, "RECORDS", "INACTIVE", "Inactive", 'B');
            F(931011, "RECORDS", "SUFFIX_2", "Suffix 2", 'N');
            F(931012, "RECORDS", "TITLE_2", "Title 2", 'N');
            // 001 Mobile's individual details, profile and relationships (RELATED: the related record's own RECORDS row;
            // SPOUSEBUSINESS: the spouse's organization relationships). No education records in the stand-in.
            F(880, "RECORDS", Age, "Age", 'N');
            F(90604, "RECORDS", "(NULL)", "Primary Education School", 'S');
            F(101141, "RECORDS", "(NULL)", "Primary Education Class Of", 'S');
            F(98882, "BUSINESS", "(NULL)", "Business NZ City", 'S');
            F(90726, "BUSINESS", "(NULL)", "Business Suburb", 'S');
            F(90711, "BUSINESS", "(NULL)", "Business Address Type", 'N');
            F(4102, "CONSTIT_RELATIONSHIPS", "NAME", "Relationship Addressee", 'S');
            F(4075, "RELATED", "NICKNAME", "Relationship Nickname", 'S');
            F(4079, "RELATED", "BIRTH_DATE", "Relationship Birth Date", 'S');
            F(4078, "RELATED", "(YEAR(GETDATE()) - CAST(LEFT(RELATED.BIRTH_DATE, 4) AS INT))", "Relationship Age", 'N');
            F(14480, "CONSTIT_RELATIONSHIPS", "NAME", "Relationship Organization Name", 'S');
            F(14471, "CONSTIT_RELATIONSHIPS", "IS_EMPLOYEE", "Relationship Is Employee", 'B');
            F(14454, "CONSTIT_RELATIONSHIPS", "(NULL)", "Relationship School", 'S');
            F(101145, "CONSTIT_RELATIONSHIPS", "(NULL)", "Relationship Class Of", 'S');
            F(14452, "CONSTIT_RELATIONSHIPS", "(NULL)", "Relationship Primary Education", 'B');
            F(90368, "SPOUSEBUSINESS", "NAME", "Spouse Business", 'S');
            F(90369, "SPOUSEBUSINESS", "POSITION", "Spouse Position", 'S');
            F(90370, "SPOUSEBUSINESS", "IS_PRIMARY", "Spouse Primary Business", 'B');
            F(90160, "SPOUSE", "(NULL)", "Spouse School", 'S');
            F(101143, "SPOUSE", "(NULL)", "Spouse Class Of", 'S');
            F(90158, "SPOUSE", "(NULL)", "Spouse Primary Education", 'B');
            // 001 RP decrypts these (database version above 51): the encrypted birth dates.
            F(931028, "RECORDS", "BIRTH_DATE_ENCRYPTED", "Birth Date", 'S');
            F(931013, "SPOUSE", "BIRTH_DATE_ENCRYPTED", "Spouse Birth Date", 'S');
            F(931014, "SPOUSE", "ID", "Spouse Record ID", 'N');
            F(931015, "SPOUSE", "DECEASED", "Spouse Deceased", 'B');
            F(931016, "SPOUSE", "DECEASED_DATE", "Spouse Deceased Date", 'S');
            F(931017, "SPOUSE", "FIRST_NAME", "Spouse First Name", 'S');
            F(931018, "SPOUSE", "INACTIVE", "Spouse Inactive", 'B');
            F(931019, "SPOUSE", "IS_CONSTITUENT", "Spouse Is a Constituent", 'B');
            F(931020, "SPOUSE", "LAST_NAME", "Spouse Last Name", 'S');
            F(931021, "SPOUSE", "MIDDLE_NAME", "Spouse Middle Name", 'S');
            F(931022, "SPOUSE", "NICKNAME", "Spouse Nickname", 'S');
            F(931023, "SPOUSE", "SEX", "Spouse Gender", 'N');
            F(931024, "SPOUSE", "SUFFIX_1", "Spouse Suffix 1", 'N');
            F(931025, "SPOUSE", "SUFFIX_2", "Spouse Suffix 2", 'N');
            F(931026, "SPOUSE", "TITLE_1", "Spouse Title 1", 'N');
            F(931027, "SPOUSE", "TITLE_2", "Spouse Title 2", 'N');
            // 001 RP's addresses and contact information (the preferred address, its phones).
            F(13581, "ADDRESS", "DBO.ADDRESSLINE(1, ADDRESS.ADDRESS_BLOCK)", "Address Line 1", 'S');
            F(13582, "ADDRESS", "DBO.ADDRESSLINE(2, ADDRESS.ADDRESS_BLOCK)", "Address Line 2", 'S');
            F(13583, "ADDRESS", "DBO.ADDRESSLINE(3, ADDRESS.ADDRESS_BLOCK)", "Address Line 3", 'S');
            F(95153, "CONSTIT_ADDRESS", "IMPORT_ID", "Address Import ID", 'S');
            F(95152, "CONSTIT_ADDRESS", "DATE_LAST_CHANGED", "Address Date Changed", 'D');
            F(13574, "CONSTIT_ADDRESS", "(NULL)", "Seasonal From", 'S');
            F(13598, "CONSTIT_ADDRESS", "(NULL)", "Seasonal To", 'S');
            F(101146, "CONSTIT_ADDRESS", "PREFERRED", "Preferred Address", 'B');
            F(13571, "PHONES", "NUM", "Phone Number", 'S');
            F(13572, "PHONES", "PHONETYPEID", "Phone Type", 'N');
            F(131378, "QRELATIONPHONES2", "NUM", "Business Phone Number", 'S');
            T(131379, "QRELATIONPHONES2", "PHONETYPEID", "Business Phone Type", "PHONETYPE_DESCRIPTION");
            F(131381, "QRELATIONPHONES2", "INACTIVE", "Business Phone Inactive", 'B');
            // Attribute dates and type (no start/expiry dates on the stand-in's attributes) and 001's phone/e-mail and relationship lists.
            F((int)ESQLFields.cf_LEGACYID, "CONSTITUENTATTRIBUTES", "ATTRIBUTETYPESID", "Attribute Type", 'N');
            F((int)ESQLFields.cf_DATESTART, "CONSTITUENTATTRIBUTES", "(NULL)", "Attribute Start Date", 'D');
            F((int)ESQLFields.cf_DATEEXPIRE, "CONSTITUENTATTRIBUTES", "(NULL)", "Attribute Expiry Date", 'D');
            F((int)ESQLFields.pl_ADDRESS_TYPE, "CONSTIT_ADDRESS", "TYPE", "Address Type", 'N');
            F((int)ESQLFields.pl_PHONE, "PHONES", "NUM", "Phone Number", 'S');
            // 001's phone and e-mail lists (pl_ACCOUNT_UI_*): the constituent's phones view, which 001 narrows to phones or
            // e-mails by its join; pl_IS_EMAIL_ADDRESS: an e-mail-only address, which the stand-in's addresses never are.
            T((int)ESQLFields.pl_ACCOUNT_UI_TYPE, "QCONSTITPHONES2", "PHONETYPEID", "Phone Type", "PHONETYPE_DESCRIPTION");
            F((int)ESQLFields.pl_ACCOUNT_UI_ADDRESS, "QCONSTITPHONES2", "NUM", "Phone Number / E-mail Address", 'S');
            F((int)ESQLFields.pl_DONOTCONTACT, "QCONSTITPHONES2", "DO_NOT_CALL", "Do Not Contact", 'B');
            F((int)ESQLFields.pl_NUMBERNOEMAILS, "RECORDS", "NO_EMAIL", "Requests No E-mail", 'B');
            F((int)ESQLFields.pl_IS_EMAIL_ADDRESS, "QCONSTITPHONES2", "(0)", "Is E-mail Address", 'B');
            // 001's solicitor lists (cx_PARTNERID, cx_CONSTITFNAME, q_CXBBTYPE), individual (INDRELATION) and organization relationships.
            F((int)ESQLFields.cx_PARTNERID, "CONSTIT_SOLICITORS", "SOLICITOR_ID", "Solicitor System Record ID", 'N');
            F((int)ESQLFields.cx_CONSTITNAME, "ORGRELATION", "NAME", "Relationship Name", 'S');
            F((int)ESQLFields.cx_CONSTITFNAME, "SOLICITOR", SolicitorName, "Solicitor Name", 'S');
            F((int)ESQLFields.cx_ADDRESSEE, "INDRELATION", "NAME", "Relationship Addressee", 'S');
            F((int)ESQLFields.cx_CRINVIND, "INDRELATION", "IS_CONSTITUENT", "Related Is a Constituent", 'B');
            T((int)ESQLFields.q_CXBBTYPE, "CONSTIT_SOLICITORS", "SOLICITOR_TYPE", "Solicitor Type");
            F((int)ESQLFields.q_CXINVCONSTITID, "ORGRELATION", "RELATION_ID", "Related System Record ID", 'N');
            F((int)ESQLFields.q_CRINVCONSTITID, "INDRELATION", "RELATION_ID", "Related System Record ID", 'N');
            F((int)ESQLFields.q_CXINVRELTYPE, "INDRELATION", "POSITION", "Reciprocal Relationship", 'S');
            F((int)ESQLFields.cx_SCHOOLNAME, "CONSTIT_RELATIONSHIPS", "(NULL)", "School Name", 'S');   // no education records in the stand-in
            F((int)ESQLFields.q_CXSCHOOLTYPE, "CONSTIT_RELATIONSHIPS", "(NULL)", "School Type", 'S');
            F((int)ESQLFields.q_CXEDUCATIONID, "CONSTIT_RELATIONSHIPS", "(NULL)", "Education System Record ID", 'N');
            F((int)ESQLFields.q_CDINVRELTYPE, "ORGRELATION", "POSITION", "Reciprocal Relationship", 'S');
            F((int)ESQLFields.gi_IDNAME, "RECORDS", "(NULL)", "Fund Relationship Name", 'S');   // no fund relationships in the stand-in
            F((int)ESQLFields.gi_ENTRYTYPE, "RECORDS", "(NULL)", "Fund Relationship Type", 'S');
            F((int)ESQLFields.gi_FUNDID, "RECORDS", "(NULL)", "Fund System Record ID", 'N');
            // Participant amount paid (its registration fees' gift amounts); no seating or participant attributes in the stand-in.
            F(27623, "PARTICIPANTS", "(SELECT\nISNULL(SUM(PF.GIFTAMOUNT), 0) FROM DBO.PARTICIPANTFEES AS PF WHERE PF.PARTICIPANTSID = PARTICIPANTS.ID)", "Amount Paid", 'N');
            F(119784, "PARTICIPANTS", "(NULL)", "Seating Section", 'S');
            F(119782, "PARTICIPANTS", "(NULL)", "Seating Table", 'S');
            F(119780, "PARTICIPANTS", "(NULL)", "Seating Seat", 'S');
            F(24507, "ATTRIBUTETYPES", "DESCRIPTION", "Attribute Category", 'S');
            F(24508, "PARTICIPANTATTRIBUTES", "COMMENTS", "Attribute Comments", 'S');
            F(24509, "PARTICIPANTATTRIBUTES", "ATTRIBUTEDATE", "Attribute Date", 'D');
            // 001 Mobile's action list (BBInterfaces EACTIONFields numbers).
            F(1, "RECORDS", "ID", "Constituent System Record ID", 'N');
            F(2, "ACTIONS", "ID", "Action System Record ID", 'N');
            F(3, "ACTIONS", "CATEGORY", "Action Category", 'N');
            F(4, "ACTIONS", "COMPLETED", "Completed", 'B');
            F(5, "ACTIONS", "DTE", "Action Date", 'D');
            F(6, "ACTIONS", Describe("ACTIONS.TYPE"), "Action Type", 'S');
            F(7, "ACTIONS", "(SELECT\nMAX(DBO.BUILDFULLNAME2(AS_.RECORDS_ID)) FROM DBO.ACTIONSOLICITORS AS AS_ WHERE AS_.ACTIONID = ACTIONS.ID)", "Solicitors", 'S');
            F(8, "ACTIONS", "DESCRIPTION", "Action Description", 'S');
            F(9, "ACTIONS", "FUNDRAISING", "Department Fundraising", 'B');
            F(18, "ACTIONS", "RECORDS_ID", "Action Constituent System Record ID", 'N');
            F(10, "FAVACTION", "(CASE WHEN FAVACTION.USERFAVORITESID IS NULL THEN 0 ELSE -1 END)", "Is Favorite", 'B');
            N(ESQLFields.cf_ATTACHMENTID, "IMPORTID", "Notepad Import ID", 'S');
            N(ESQLFields.cf_AUTHOR, "AUTHOR", "Notepad Author", 'S');
            N(ESQLFields.cf_DATE, "(LEFT(CONSTITUENTNOTEPADS.NOTEPADDATE, 4) + '-' + RIGHT(LEFT(CONSTITUENTNOTEPADS.NOTEPADDATE, 6), 2) + '-' + RIGHT(CONSTITUENTNOTEPADS.NOTEPADDATE, 2))", "Notepad Date", 'D');
            N(ESQLFields.cf_DESCRIPTION, "DESCRIPTION", "Notepad Description", 'S');
            N(ESQLFields.cf_NOTEPAD, "ACTUALNOTES", "Notes", 'S');
            N(ESQLFields.cf_TITLE, "TITLE", "Notepad Title", 'S');
            N(ESQLFields.cf_TYPE, Describe("CONSTITUENTNOTEPADS.TYPE"), "Notepad Type", 'S');
            N(ESQLFields.cf_NAME, ConstitName, "Constituent Name", 'S');
            // Saved queries (QueriesQueryFields, RE7_DBFields).
            F(164, "QUERIES2", "QUERIESID", "System Record ID", 'N');
            F(166, "QUERIES2", "NAME", "Query Name", 'S');
            F(167, "QUERIES2", "DESCRIPTION", "Query Description", 'S');
            F(191, "QUERIES2", "TYPE", "Query Type", 'N');
            F(190, "QUERIES2", "QFORMAT", "Query Format", 'N');
            F(169, "QUERIES2", "DATEADDED", "Date Added", 'D');
            F(171, "QUERIES2", "NUMRECORDS", "Number of Records", 'N');
            F(1693, "QUERIES2", "ADDEDBYID", "Created By", 'N');
            F(192, "QUERIES2", "TABLEUSED", "Table Used", 'B');
            F(218, "QUERIES2", "HIDDEN", "Hidden", 'B');
        }

        // 001 reads notepads through the same query type and cf_ fields as attributes: a statement that names
        // cf_ATTACHMENTID or cf_NOTEPAD reads CONSTITUENTNOTEPADS (set by the query server while it builds).
        private static readonly Dictionary<int, FieldDef> NotepadFields = new Dictionary<int, FieldDef>();
        [ThreadStatic] internal static bool Notepads;

        internal static bool IsNotepadField(int id) => id == (int)ESQLFields.cf_ATTACHMENTID || id == (int)ESQLFields.cf_NOTEPAD;

        private static void N(ESQLFields id, string column, string name, char kind)
        {
            NotepadFields[(int)id] = new FieldDef { Id = (int)id, Table = id == ESQLFields.cf_NAME ? "RECORDS" : "CONSTITUENTNOTEPADS", Expr = column.IndexOfAny(new[] { ' ', '(' }) >= 0 ? column : "CONSTITUENTNOTEPADS." + column, Name = name, Kind = kind };
        }

        internal static FieldDef Field(int id)
        {
            FieldDef f;
            if (Notepads && NotepadFields.TryGetValue(id, out f)) return f;
            // Only the ids entered in the static constructor or through N resolve; any other id
            // throws. A caller that selects, filters or sorts on a new field therefore needs an
            // entry added above before this stub can answer it.
            if (!Fields.TryGetValue(id, out f) && !NotepadFields.TryGetValue(id, out f))
                throw new NotSupportedException("Query field " + id + " is not in the RE7 query engine stand-in's field catalog.");
            return f;
        }

        /// <summary>The table a query type's rows come from, where the type names one; else null.</summary>
        internal static string BaseOf(bbQueryTypes type)
        {
            switch (type)
            {
                case bbQueryTypes.QueryTypeDB: return "QUERIES2";
                case bbQueryTypes.bbQTPledge: return "GIFT";
                case bbQueryTypes.bbQTypeAction: return "ACTIONS";
                case bbQueryTypes.Address: return "CONSTIT_ADDRESS";
                case bbQueryTypes.bbQT_Participant: return "PARTICIPANTS";
                default: return null;
            }
        }

        /// <summary>Tables that only describe codes of others, and the phone views 001 RP finds by their join: never the base of a query.</summary>
        internal static bool IsLookup(string table) => table == "TABLEENTRIES" || table == "ATTRIBUTETYPES" || table == "CAMPAIGN" || table == "QCONSTITPHONES2" || table == "QRELATIONPHONES2";

        /// <summary>The table a catalog table name stands for (SOLICITOR, SPOUSE: that person's own RECORDS row; BUSINESS: the primary business relationship; ORGRELATION: any organization relationship; FAV*: the user's favourites; SPECIAL_EVENT_EVENTPRICES: the event's EVENTPRICES).</summary>
        internal static string RealTable(string table) => table == "SOLICITOR" || table == "SPOUSE" ? "RECORDS" : table == "BUSINESS" || table == "ORGRELATION" ? "CONSTIT_RELATIONSHIPS" : table.StartsWith("FAV") ? "USERFAVORITES" : table == "INDRELATION" ? "CONSTIT_RELATIONSHIPS" : table == "SPECIAL_EVENT_EVENTPRICES" ? "EVENTPRICES" : table == "RELATED" ? "RECORDS" : table == "SPOUSEBUSINESS" ? "CONSTIT_RELATIONSHIPS" : table;

        internal static string IdExpr(string table) => table + "." + (table == "QUERIES2" ? "QUERIESID" : "ID");

        // Joins between tables: (a, b, condition, extra condition when b is joined from a).
        private static readonly string[][] Edges =
        {
            new[] { "RECORDS", "CONSTIT_ADDRESS", "CONSTIT_ADDRESS.CONSTIT_ID = RECORDS.ID", " AND CONSTIT_ADDRESS.PREFERRED <> 0" },
            new[] { "CONSTIT_ADDRESS", "ADDRESS", "ADDRESS.ID = CONSTIT_ADDRESS.ADDRESS_ID", "" },
            new[] { "RECORDS", "GIFT", "GIFT.CONSTIT_ID = RECORDS.ID", "" },
            new[] { "RECORDS", "ACTIONS", "ACTIONS.RECORDS_ID = RECORDS.ID", "" },
            new[] { "RECORDS", "CONSTITUENTNOTEPADS", "CONSTITUENTNOTEPADS.PARENTID = RECORDS.ID", "" },
            new[] { "RECORDS", "CONSTITUENTATTRIBUTES", "CONSTITUENTATTRIBUTES.PARENTID = RECORDS.ID", "" },
            new[] { "CONSTITUENTATTRIBUTES", "ATTRIBUTETYPES", "ATTRIBUTETYPES.ATTRIBUTETYPESID = CONSTITUENTATTRIBUTES.ATTRIBUTETYPESID", "" },
            new[] { "SPECIAL_EVENT", "SPECIAL_EVENT_EVENTPRICES", "SPECIAL_EVENT_EVENTPRICES.EVENTID = SPECIAL_EVENT.ID", "" },
            new[] { "SPECIAL_EVENT_EVENTPRICES", "TABLEENTRIES", "TABLEENTRIES.TABLEENTRIESID = SPECIAL_EVENT_EVENTPRICES.UNIT", "" },
            new[] { "CONSTIT_SOLICITORS", "RECORDS", "RECORDS.ID = CONSTIT_SOLICITORS.CONSTIT_ID", "" },
            new[] { "CONSTIT_SOLICITORS", "SOLICITOR", "SOLICITOR.ID = CONSTIT_SOLICITORS.SOLICITOR_ID", "" },
            new[] { "CONSTIT_SOLICITORS", "TABLEENTRIES", "TABLEENTRIES.TABLEENTRIESID = CONSTIT_SOLICITORS.SOLICITOR_TYPE", "" },
            new[] { "RECORDS", "SPOUSE", "SPOUSE.ID = RECORDS.SPOUSE_ID", "" },
            new[] { "CONSTIT_ADDRESS", "CONSTIT_ADDRESS_PHONES", "CONSTIT_ADDRESS_PHONES.CONSTITADDRESSID = CONSTIT_ADDRESS.ID", "" },
            new[] { "CONSTIT_ADDRESS_PHONES", "PHONES", "PHONES.PHONESID = CONSTIT_ADDRESS_PHONES.PHONESID", "" },
            new[] { "RECORDS", "CONSTITUENT_CODES", "CONSTITUENT_CODES.CONSTIT_ID = RECORDS.ID", "" },
            new[] { "RECORDS", "CONSTIT_RELATIONSHIPS", "CONSTIT_RELATIONSHIPS.CONSTIT_ID = RECORDS.ID", "" },
            new[] { "PARTICIPANTS", "RECORDS", "RECORDS.ID = PARTICIPANTS.RECORDSID", "" },
            new[] { "PARTICIPANTS", "SPECIAL_EVENT", "SPECIAL_EVENT.ID = PARTICIPANTS.EVENTID", "" },
            new[] { "PARTICIPANTS", "PARTICIPANTFEES", "PARTICIPANTFEES.PARTICIPANTSID = PARTICIPANTS.ID", "" },
            new[] { "PARTICIPANTS", "PARTICIPANTATTRIBUTES", "PARTICIPANTATTRIBUTES.PARENTID = PARTICIPANTS.ID", "" },
            new[] { "PARTICIPANTATTRIBUTES", "ATTRIBUTETYPES", "ATTRIBUTETYPES.ATTRIBUTETYPESID = PARTICIPANTATTRIBUTES.ATTRIBUTETYPESID", "" },
            new[] { "RECORDS", "BUSINESS", "BUSINESS.CONSTIT_ID = RECORDS.ID AND BUSINESS.KIND = 'O' AND BUSINESS.IS_PRIMARY <> 0", "" },
            new[] { "RECORDS", "ORGRELATION", "ORGRELATION.CONSTIT_ID = RECORDS.ID AND ORGRELATION.KIND = 'O'", "" },
            new[] { "RECORDS", "INDRELATION", "INDRELATION.CONSTIT_ID = RECORDS.ID AND INDRELATION.KIND = 'I'", "" },
            new[] { "RECORDS", "FAVCONSTIT", "FAVCONSTIT.RECORDID = RECORDS.ID AND FAVCONSTIT.RECORDTYPE = 1 AND FAVCONSTIT.USERSID = {USER}", "" },
            new[] { "GIFT", "FAVGIFT", "FAVGIFT.RECORDID = GIFT.ID AND FAVGIFT.RECORDTYPE = 2 AND FAVGIFT.USERSID = {USER}", "" },
            new[] { "ACTIONS", "FAVACTION", "FAVACTION.RECORDID = ACTIONS.ID AND FAVACTION.RECORDTYPE = 3 AND FAVACTION.USERSID = {USER}", "" },
            new[] { "RECORDS", "GIFTSUMMARY", "GIFTSUMMARY.CONSTIT_ID = RECORDS.ID", "" },
            new[] { "SPECIAL_EVENT", "CAMPAIGN", "CAMPAIGN.ID = SPECIAL_EVENT.CAMPAIGN_ID", "" },
            new[] { "CONSTIT_RELATIONSHIPS", "RELATED", "RELATED.ID = CONSTIT_RELATIONSHIPS.RELATION_ID", "" },
            new[] { "SPOUSE", "SPOUSEBUSINESS", "SPOUSEBUSINESS.CONSTIT_ID = SPOUSE.ID AND SPOUSEBUSINESS.KIND = 'O'", "" },
            new[] { "RECORDS", "QCONSTITPHONES2", "QCONSTITPHONES2.CONSTIT_ID = RECORDS.ID", "" },
            new[] { "RECORDS", "QRELATIONPHONES2", "QRELATIONPHONES2.CONSTIT_ID = RECORDS.ID", "" },
        };

        /// <summary>The joins (table, condition) that reach table from the base, nearest first.</summary>
        internal static List<KeyValuePair<string, string>> JoinPath(string from, string to)
        {
            var prev = new Dictionary<string, KeyValuePair<string, string>> { { from, default(KeyValuePair<string, string>) } };
            var queue = new Queue<string>();
            queue.Enqueue(from);
            while (queue.Count > 0 && !prev.ContainsKey(to))
            {
                string t = queue.Dequeue();
                foreach (string[] e in Edges)
                {
                    string next = e[0] == t ? e[1] : e[1] == t ? e[0] : null;
                    if (next == null || prev.ContainsKey(next)) continue;
                    prev[next] = new KeyValuePair<string, string>(t, e[2] + (e[0] == t ? e[3] : ""));
                    queue.Enqueue(next);
                }
            }
            // Joins exist only along the Edges listed above, so a field on a table that no chain
            // of edges links to the base makes this throw; a new table needs its own edge.
            if (!prev.ContainsKey(to))
                throw new NotSupportedException("The RE7 query engine stand-in cannot join " + to + " to " + from + ".");
            var path = new List<KeyValuePair<string, string>>();
            for (string t = to; t != from; t = prev[t].Key)
                path.Insert(0, new KeyValuePair<string, string>(t, prev[t].Value));
            return path;
        }
    }
}
