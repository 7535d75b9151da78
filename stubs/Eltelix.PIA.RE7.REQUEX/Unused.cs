// Members of the REQUEX interfaces that no caller in the project uses: the stand-in engine does not do
// them and says so. Written out from the interfaces' member lists.
using System;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class QueryServer
    {
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.BuildCriteriaSQL(ref global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSqlStmt, int @lSelectFromQID, int @lOneRecordID, global::Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes @lOneStudentSearchType) => throw NotDone.Of("BuildCriteriaSQL");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ExportQueryToWebFile(global::Eltelix.PIA.RE7.BBInterfaces.bbExporterFormats @ExportFormat, ref global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSqlStmt, ref global::Eltelix.PIA.RE7.REQUEX.CQueryHeader @oQHdr, bool @bNoCSVHeader, ref string @SepChar, ref string @QuoteChar, string @sTempDir, string @sFileName) => throw NotDone.Of("ExportQueryToWebFile");
        object global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetDateCriteriaComboItems(global::Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors @lFormatDesc) => throw NotDone.Of("GetDateCriteriaComboItems");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.QuerySelectsFromQuery(int @lqueryid) => throw NotDone.Of("QuerySelectsFromQuery");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.NumRecsIsInQuery(int @lqid) => throw NotDone.Of("NumRecsIsInQuery");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetPrimayKeyQueryFieldID(global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @lQtype) => throw NotDone.Of("GetPrimayKeyQueryFieldID");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetUniqueQueryName(string @sTry) => throw NotDone.Of("GetUniqueQueryName");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.DeleteQ(int @lqueryid) => throw NotDone.Of("DeleteQ");
        global::Eltelix.PIA.RE7.REQUEX.CSqlStmt global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LoadCriteriaSQL(int @lqid) => throw NotDone.Of("LoadCriteriaSQL");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LQ_ExclusiveLockMsg(int @qid, string @qname, ref bool @bTriedExclusive) => throw NotDone.Of("LQ_ExclusiveLockMsg");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LQ_SharedCheckOthers(int @qid, ref int @lInstance, ref bool @bOthersOpen) => throw NotDone.Of("LQ_SharedCheckOthers");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LQ_UnlockSharedLock(int @instance) => throw NotDone.Of("LQ_UnlockSharedLock");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.MakeCountStarSQL(string @sql, int @lCriteriaCount, global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @lQtype) => throw NotDone.Of("MakeCountStarSQL");
        global::Eltelix.PIA.RE7.BBInterfaces.bbDataObjConstants global::Eltelix.PIA.RE7.REQUEX._CQueryServer.MapSearchTypeToDataConst(global::Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes @lSearchType) => throw NotDone.Of("MapSearchTypeToDataConst");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.NewQuery(ref object @FormToCenterOn, bool @bNonModal) => throw NotDone.Of("NewQuery");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.OpenQuery(int @lqueryid, ref object @FormToCenterOn, bool @bNonModal) => throw NotDone.Of("OpenQuery");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ProcessVBMacro(int @lqid, bool @bNoUI) => throw NotDone.Of("ProcessVBMacro");
        global::VBA.Collection global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetAllValidQTypes() => throw NotDone.Of("GetAllValidQTypes");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.StandardQueryMessage(global::Eltelix.PIA.RE7.REQUEX.EStandardQueryMsg @lMsg) => throw NotDone.Of("StandardQueryMessage");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateQueryOutputLimits(bool @bHasLimits, global::Eltelix.PIA.RE7.REQUEX.EOutputLimitStyle @lStyle, int @lNumRecs) => throw NotDone.Of("TranslateQueryOutputLimits");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateQueryType(global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @Qtype) => throw NotDone.Of("TranslateQueryType");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateSearchType(global::Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes @SearchType) => throw NotDone.Of("TranslateSearchType");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateYNFormat(global::Eltelix.PIA.RE7.REQUEX.EYesNoFormat @lYNFormat) => throw NotDone.Of("TranslateYNFormat");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.PromptAddNewQuery(ref bool @bPrompt, ref global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @Qtype, ref global::Eltelix.PIA.RE7.REQUEX.EQFormats @QFormat, ref global::Eltelix.PIA.RE7.REQUEX.EQUsedAs @UsedAs, ref object @Mainfrm, ref object @ValidTypesArray) => throw NotDone.Of("PromptAddNewQuery");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetViewToJoinOn(int @lQueriesID, ref string @sViewName, ref string @sIDFieldName, ref string @sOrderBy, bool @bIgnoreQueryOrder, bool @bDoNotHandleError, string @sDateformat, global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @lValidQType) => throw NotDone.Of("GetViewToJoinOn");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.DiscardQueryView(ref int @lQueriesID) => throw NotDone.Of("DiscardQueryView");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetDataObjectViewToJoinOn(int @lQueriesID, ref string @sViewName, ref string @sIDFieldName, ref string @sOrderBy, global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @lValidQueryType, bool @bIgnoreQueryOrder) => throw NotDone.Of("GetDataObjectViewToJoinOn");
        global::Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes global::Eltelix.PIA.RE7.REQUEX._CQueryServer.MapQTypetoSearchType(global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @QueryType) => throw NotDone.Of("MapQTypetoSearchType");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetUserQuerySQL(int @lqueryid) => throw NotDone.Of("GetUserQuerySQL");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ExportQuery(int @lqueryid, ref object @frmMain) => throw NotDone.Of("ExportQuery");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LoadYesNoCombo(ref object @cbo) => throw NotDone.Of("LoadYesNoCombo");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LookupQFieldDescription(int @lQueryFieldID) => throw NotDone.Of("LookupQFieldDescription");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.MailQuery(int @lqueryid, ref object @frmMain) => throw NotDone.Of("MailQuery");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.MergeQueries(int @qid1, ref object @frm) => throw NotDone.Of("MergeQueries");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.RenameQuery(ref object @frm, ref int @lqueryid) => throw NotDone.Of("RenameQuery");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.DeleteMultipleQueries(ref object @frm) => throw NotDone.Of("DeleteMultipleQueries");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.RefreshSingleStaticQuery(int @qid, ref object @frm, bool @bShowMsg, ref global::VBA.Collection @cAskFields, ref global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSQL) => throw NotDone.Of("RefreshSingleStaticQuery");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ShowQueryProps(int @lqueryid, ref object @frmMain) => throw NotDone.Of("ShowQueryProps");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.UnlockView(int @lInstanceHandle) => throw NotDone.Of("UnlockView");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.UsedAsMergeSource(int @lqueryid) => throw NotDone.Of("UsedAsMergeSource");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.UsedByAnotherQuery(int @lqueryid) => throw NotDone.Of("UsedByAnotherQuery");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.UserHasRightsToModifyQuery(int @lqueryid, int @lUserID) => throw NotDone.Of("UserHasRightsToModifyQuery");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.RefreshPrefs() => throw NotDone.Of("RefreshPrefs");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.WebSaveQuery(global::Eltelix.PIA.RE7.REQUEX.CQueryHeader @oQHdr, global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSqlStmt, bool @bDirtySortOrFilter) => throw NotDone.Of("WebSaveQuery");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.DisplayPrefs() => throw NotDone.Of("DisplayPrefs");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LQ_AcquireSharedLock(int @QueryID, ref int @lInstanceHandle) => throw NotDone.Of("LQ_AcquireSharedLock");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LQ_ReleaseSharedLock(ref int @lInstanceHandle) => throw NotDone.Of("LQ_ReleaseSharedLock");
        int global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ReferenceCount() => throw NotDone.Of("ReferenceCount");
        bool global::Eltelix.PIA.RE7.REQUEX._CQueryServer.ExportQuery_NoUI(int @lqueryid, global::Eltelix.PIA.RE7.BBInterfaces.bbExporterFormats @ExportFormat, string @sFileName, bool @bHandleErrors, global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSQL, global::Eltelix.PIA.RE7.REQUEX.CQueryHeader @oQHdr, bool @bNoCSVHeader, ref string @SepChar, ref string @QuoteChar) => throw NotDone.Of("ExportQuery_NoUI");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LastErrorDesc() => throw NotDone.Of("LastErrorDesc");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateQueryFormat(global::Eltelix.PIA.RE7.REQUEX.EQFormats @fmt) => throw NotDone.Of("TranslateQueryFormat");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateUsedAs(global::Eltelix.PIA.RE7.REQUEX.EQUsedAs @lUsedAs) => throw NotDone.Of("TranslateUsedAs");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateMergeOperator(global::Eltelix.PIA.RE7.REQUEX.EMergeOperator @MergeOp) => throw NotDone.Of("TranslateMergeOperator");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.GetOperatorTranslation(global::Eltelix.PIA.RE7.BBInterfaces.bbSQLOperators @lOperator) => throw NotDone.Of("GetOperatorTranslation");
        string global::Eltelix.PIA.RE7.REQUEX._CQueryServer.TranslateQueryRights(bool @bCanExecute, bool @bCanModify) => throw NotDone.Of("TranslateQueryRights");
        object global::Eltelix.PIA.RE7.REQUEX._CQueryServer.LoadByLookupFlag(global::Eltelix.PIA.RE7.REQUEX.ELOOKUPFLAGS @lf, int @lAttributeInstance) => throw NotDone.Of("LoadByLookupFlag");
        void global::Eltelix.PIA.RE7.BBInterfaces.IBBQueryServer.GetDataObjectViewToJoinOn(int @lQueriesID, ref string @sViewName, ref string @sIDFieldName, ref string @sOrderBy, global::Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes @lValidQueryType, bool @bIgnoreQueryOrder) => throw NotDone.Of("GetDataObjectViewToJoinOn");
        global::Eltelix.PIA.RE7.BBInterfaces.bbDataObjConstants global::Eltelix.PIA.RE7.BBInterfaces.IBBQueryServer.MapSearchTypeToDataConst(global::Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes @SearchType) => throw NotDone.Of("MapSearchTypeToDataConst");
    }

    public partial class SqlStmt
    {
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.TempViewName(ref string @sTableName) => throw NotDone.Of("TempViewName");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.TempViewParentTable(ref string @sViewName) => throw NotDone.Of("TempViewParentTable");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.set_FiltersResolved(ref bool @p0) => throw NotDone.Of("set_FiltersResolved");
        bool global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.get_FiltersResolved() => throw NotDone.Of("get_FiltersResolved");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.DebugSQLStmt() => throw NotDone.Of("DebugSQLStmt");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.get_DistinctRowSqlbySearchType(ref int @bbSearchtype, int @lSystemID) => throw NotDone.Of("get_DistinctRowSqlbySearchType");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.GetDistinctRowSQL(ref int @Qtype, string @IDFieldName, ref string @sOrderBy, ref bool @bignoreorderby, ref bool @bReturnAllFields, ref bool @bForView) => throw NotDone.Of("GetDistinctRowSQL");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.GetDistinctRowSQLEZ(ref int @Qtype, string @IDFieldName, ref string @sOrderBy, ref bool @bignoreorderby, ref bool @bReturnAllFields, ref bool @bForView) => throw NotDone.Of("GetDistinctRowSQLEZ");
        object global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.LoadDistinctRowFields(ref int @lqueryid, ref object @bignoreorderby) => throw NotDone.Of("LoadDistinctRowFields");
        global::Eltelix.PIA.RE7.REQUEX.CSummaryManager global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.get_SummaryManager() => throw NotDone.Of("get_SummaryManager");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.set_SummaryManager(ref global::Eltelix.PIA.RE7.REQUEX.CSummaryManager @p0) => throw NotDone.Of("set_SummaryManager");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_CloseDown() => throw NotDone.Of("Util_CloseDown");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_Init(ref object @sysdb) => throw NotDone.Of("Util_Init");
        bool global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.get_NoCreateQDefs() => throw NotDone.Of("get_NoCreateQDefs");
        void global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.set_NoCreateQDefs(ref bool @p0) => throw NotDone.Of("set_NoCreateQDefs");
        bool global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.SaveToDB(int @lqueryid) => throw NotDone.Of("SaveToDB");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.SQLString(ref object @NoQDefs, ref object @sCountingsql) => throw NotDone.Of("SQLString");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_GetTableName(string @SelectTable) => throw NotDone.Of("Util_GetTableName");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_GetTableNameAlias(string @SelectTable) => throw NotDone.Of("Util_GetTableNameAlias");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_GetBaseTableName(string @SelectTable) => throw NotDone.Of("Util_GetBaseTableName");
        string global::Eltelix.PIA.RE7.REQUEX._CSqlStmt.Util_LookupDescription(int @QueryFieldID) => throw NotDone.Of("Util_LookupDescription");
    }

    public partial class QueryHeader
    {
        void global::Eltelix.PIA.RE7.REQUEX._CQueryHeader.SaveAsToDB() => throw NotDone.Of("SaveAsToDB");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryHeader.SaveToDB() => throw NotDone.Of("SaveToDB");
        void global::Eltelix.PIA.RE7.REQUEX._CQueryHeader.UpdateLastRunInfo(bool @bNoUI, ref string @sDateformat) => throw NotDone.Of("UpdateLastRunInfo");
        global::Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance global::Eltelix.PIA.RE7.REQUEX._CQueryHeader.QueryControlReport(ref global::Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions @lProcessOption, ref global::Eltelix.PIA.RE7.REQUEX.CSqlStmt @oSQL) => throw NotDone.Of("QueryControlReport");
    }

    public partial class StaticQ
    {
        bool global::Eltelix.PIA.RE7.REQUEX._CStaticQ.AddviaSQLStmt(string @sql, object @vIDFieldIndex) => throw NotDone.Of("AddviaSQLStmt");
    }

    public partial class QueryLookup
    {
    }

    public partial class SelectFields
    {
        bool global::Eltelix.PIA.RE7.REQUEX._CSelectFields.HasMemos() => throw NotDone.Of("HasMemos");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectFields.LoadOTM(int @lqueryid) => throw NotDone.Of("LoadOTM");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectFields.Append(ref global::Eltelix.PIA.RE7.REQUEX.CSelectField @sf) => throw NotDone.Of("Append");
        string global::Eltelix.PIA.RE7.REQUEX._CSelectFields.MakeUniqueName(ref global::Eltelix.PIA.RE7.REQUEX.CSelectField @sf) => throw NotDone.Of("MakeUniqueName");
        short global::Eltelix.PIA.RE7.REQUEX._CSelectFields.GetUniqueInstance(ref global::Eltelix.PIA.RE7.REQUEX.CSelectField @sf) => throw NotDone.Of("GetUniqueInstance");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectFields.Remove1ToManyFields() => throw NotDone.Of("Remove1ToManyFields");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectFields.RemoveAllbutxTableFields(string @xtable) => throw NotDone.Of("RemoveAllbutxTableFields");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectFields.SaveOTM(int @qid) => throw NotDone.Of("SaveOTM");
    }

    public partial class FilterFields
    {
        void global::Eltelix.PIA.RE7.REQUEX._CFilterFields.ResetAskValues() => throw NotDone.Of("ResetAskValues");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterFields.HasAskFields() => throw NotDone.Of("HasAskFields");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterFields.AskFieldCount() => throw NotDone.Of("AskFieldCount");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterFields.Append(ref global::Eltelix.PIA.RE7.REQUEX.CFilterField @ff) => throw NotDone.Of("Append");
    }

    public partial class SortFields
    {
        void global::Eltelix.PIA.RE7.REQUEX._CSortFields.ClenseForView() => throw NotDone.Of("ClenseForView");
        void global::Eltelix.PIA.RE7.REQUEX._CSortFields.Append(ref global::Eltelix.PIA.RE7.REQUEX.CSortField @sf) => throw NotDone.Of("Append");
    }

    public partial class SelectField
    {
        string global::Eltelix.PIA.RE7.REQUEX._CSelectField.FormatSelectField(string @fldName) => throw NotDone.Of("FormatSelectField");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.LoadPrefs(int @sfid) => throw NotDone.Of("LoadPrefs");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.SavePrefs(int @sfid) => throw NotDone.Of("SavePrefs");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.SetQueryFieldIDforLookup(int @l) => throw NotDone.Of("SetQueryFieldIDforLookup");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.set_SummaryInstance(ref int @p0) => throw NotDone.Of("set_SummaryInstance");
        int global::Eltelix.PIA.RE7.REQUEX._CSelectField.get_SummaryInstance() => throw NotDone.Of("get_SummaryInstance");
        bool global::Eltelix.PIA.RE7.REQUEX._CSelectField.Prompt(ref object @frmMain) => throw NotDone.Of("Prompt");
        object global::Eltelix.PIA.RE7.REQUEX._CSelectField.get_Pref(global::Eltelix.PIA.RE7.REQUEX.PreferenceConst @prefconst) => throw NotDone.Of("get_Pref");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.set_Pref(global::Eltelix.PIA.RE7.REQUEX.PreferenceConst @prefconst, object @p1) => throw NotDone.Of("set_Pref");
        bool global::Eltelix.PIA.RE7.REQUEX._CSelectField.get_UseShortDesc() => throw NotDone.Of("get_UseShortDesc");
        void global::Eltelix.PIA.RE7.REQUEX._CSelectField.set_UseShortDesc(ref bool @p0) => throw NotDone.Of("set_UseShortDesc");
        string global::Eltelix.PIA.RE7.REQUEX._CSelectField.DebugDescription() => throw NotDone.Of("DebugDescription");
    }

    public partial class FilterField
    {
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_AskOpAnswer(ref int @RHS) => throw NotDone.Of("set_AskOpAnswer");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_AskOpAnswer() => throw NotDone.Of("get_AskOpAnswer");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_CannotAsk(ref bool @RHS) => throw NotDone.Of("set_CannotAsk");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_CannotAsk() => throw NotDone.Of("get_CannotAsk");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_AskID() => throw NotDone.Of("get_AskID");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_AskID(ref string @RHS) => throw NotDone.Of("set_AskID");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_AddExtraParenR() => throw NotDone.Of("get_AddExtraParenR");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_AddExtraParenR(ref bool @RHS) => throw NotDone.Of("set_AddExtraParenR");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_AddExtraParenL() => throw NotDone.Of("get_AddExtraParenL");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_AddExtraParenL(ref bool @RHS) => throw NotDone.Of("set_AddExtraParenL");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.CriteriaSelected() => throw NotDone.Of("CriteriaSelected");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.AssignAskIDIfNone() => throw NotDone.Of("AssignAskIDIfNone");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterField.RunTimeOp() => throw NotDone.Of("RunTimeOp");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_SummaryInstance() => throw NotDone.Of("get_SummaryInstance");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.set_SummaryInstance(ref int @RHS) => throw NotDone.Of("set_SummaryInstance");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.FieldNeedsQuotes() => throw NotDone.Of("FieldNeedsQuotes");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_FriendlyClause(bool @NoIncludeName, bool @bUseAskOp) => throw NotDone.Of("get_FriendlyClause");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.TranslateDateComboItemData(int @l) => throw NotDone.Of("TranslateDateComboItemData");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.UIString(bool @bFriendly, bool @validateCompare, bool @bFirst, bool @bUseAskOp) => throw NotDone.Of("UIString");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterField.ValuesCount() => throw NotDone.Of("ValuesCount");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_WhereFieldNameToUse(bool @bUseStoredsummary) => throw NotDone.Of("get_WhereFieldNameToUse");
        void global::Eltelix.PIA.RE7.REQUEX._CFilterField.ClearValues() => throw NotDone.Of("ClearValues");
        bool global::Eltelix.PIA.RE7.REQUEX._CFilterField.Prompt(ref object @frmMain) => throw NotDone.Of("Prompt");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.get_FilterClause(bool @bUseStoredsummary) => throw NotDone.Of("get_FilterClause");
        string global::Eltelix.PIA.RE7.REQUEX._CFilterField.DebugDescription() => throw NotDone.Of("DebugDescription");
        int global::Eltelix.PIA.RE7.REQUEX._CFilterField.GetValidCondTest() => throw NotDone.Of("GetValidCondTest");
    }

    public partial class SortField
    {
        string global::Eltelix.PIA.RE7.REQUEX._CSortField.DisplayString() => throw NotDone.Of("DisplayString");
        bool global::Eltelix.PIA.RE7.REQUEX._CSortField.Prompt(ref object @frmMain) => throw NotDone.Of("Prompt");
        string global::Eltelix.PIA.RE7.REQUEX._CSortField.DebugDescription() => throw NotDone.Of("DebugDescription");
    }

    internal static class NotDone
    {
        internal static NotSupportedException Of(string member) => new NotSupportedException("The RE7 query engine stand-in does not do " + member + " (no caller uses it).");
    }
}
