/*
 * Declares the managed side of a COM dual interface to an unmanaged query server, so .NET code can
 * call into that server. No method has a body: each is `InternalCall`, and the runtime forwards
 * every call across COM to the server object. Arguments are converted on the way: strings travel
 * as BSTRs, server objects as interface or `IDispatch` pointers, and `object` results as VARIANTs.
 * Parameters marked both `In` and `Out` on a `ref` carry the caller's value in and copy the
 * server's value back. The lock members pass an int instance handle between calls, and
 * `LQ_AcquireSharedLock` and `LQ_ReleaseSharedLock` both take that handle by `ref`, so a value the
 * server writes back can be handed straight on.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using VBA;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// The Guid is the interface ID used to find this interface on the server. The flags mark it
    /// hidden, dual (reachable by vtable and by `IDispatch`), non-extensible and dispatchable.
    /// Because it is `ComImport`, vtable slots follow the order of declaration. Reordering,
    /// inserting or removing members makes early-bound calls land on the wrong server method. Every
    /// `DispId` must stay equal to the server's own.
    /// </summary>
    [Guid("5858DB46-4B9B-11D4-80B5-00B0D0119B1C")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface _CQueryServer
    {
        /// <summary>
        /// `oSqlStmt` goes as an interface pointer by `ref`, so the server may hand back a
        /// different statement object in the caller's variable. If `lOneStudentSearchType` is
        /// omitted, the compiler sends `default(bbSearchTypes)`, the enum member valued 0.
        /// </summary>
        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string BuildCriteriaSQL([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref CSqlStmt oSqlStmt, [In] int lSelectFromQID, [In] int lOneRecordID, [Optional] [In] bbSearchTypes lOneStudentSearchType);

        [DispId(1610809347)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteQNoUI([In] int lqueryid);

        /// <summary>
        /// When omitted, `bNoCSVHeader` is sent as false, `SepChar` as a comma and `QuoteChar` as a
        /// double quote. Since those two are `ref`, whatever the server writes into them ends up in
        /// the caller's variables after the call.
        /// </summary>
        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ExportQueryToWebFile([In] bbExporterFormats ExportFormat, [MarshalAs(UnmanagedType.Interface)] [In] [Out] ref CSqlStmt oSqlStmt, [MarshalAs(UnmanagedType.Interface)] [In] [Out] ref CQueryHeader oQHdr, [Optional] [DefaultParameterValue(false)] [In] bool bNoCSVHeader, [DefaultParameterValue(",")] [Optional] [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string SepChar, [DefaultParameterValue("\"")] [Optional] [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string QuoteChar, [MarshalAs(UnmanagedType.BStr)] [In] string sTempDir = "", [MarshalAs(UnmanagedType.BStr)] [In] string sFileName = "");

        /// <summary>
        /// The result is a VARIANT converted to `object`. Its runtime type is whatever the server
        /// stored, so callers must test or cast it before use.
        /// </summary>
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetDateCriteriaComboItems([In] EFormatDescriptors lFormatDesc);

        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool QuerySelectsFromQuery([In] int lqueryid);

        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool RecordIsInQuery([In] int lqid, [In] int lRecordID);

        [DispId(1610809352)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int NumRecsIsInQuery([In] int lqid);

        [DispId(1610809353)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetPrimayKeyQueryFieldID([In] bbQueryTypes lQtype);

        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetUniqueQueryName([Optional] [In] [MarshalAs(UnmanagedType.BStr)] string sTry);

        [DispId(1610809355)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteQ([In] int lqueryid);

        /// <summary>
        /// The session context is passed as an interface pointer by `ref`, so the caller's
        /// reference may be replaced by one the server returns.
        /// </summary>
        [DispId(1610809356)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Init([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref IBBSessionContext qsc);

        [DispId(1610809357)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSqlStmt LoadCriteriaSQL([In] int lqid);

        /// <summary>
        /// `bTriedExclusive` goes in and comes back. After the call, the caller's bool holds the
        /// server's value, not necessarily the one passed in.
        /// </summary>
        [DispId(1610809358)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string LQ_ExclusiveLockMsg([In] int qid, [MarshalAs(UnmanagedType.BStr)] [In] string qname, [In] [Out] ref bool bTriedExclusive);

        /// <summary>
        /// Two results besides the bool return come back through `ref`: `lInstance` and
        /// `bOthersOpen` are both overwritten by whatever the server sets.
        /// </summary>
        [DispId(1610809359)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool LQ_SharedCheckOthers([In] int qid, [In] [Out] ref int lInstance, [In] [Out] ref bool bOthersOpen);

        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool LQ_UnlockSharedLock([In] int instance);

        [DispId(1610809361)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MakeCountStarSQL([MarshalAs(UnmanagedType.BStr)] [In] string sql, [In] int lCriteriaCount, [In] bbQueryTypes lQtype);

        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bbDataObjConstants MapSearchTypeToDataConst([In] bbSearchTypes lSearchType);

        /// <summary>
        /// `FormToCenterOn` is marshaled as an `IDispatch` pointer, so the object passed must
        /// expose `IDispatch`. `bNonModal` is false unless given.
        /// </summary>
        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int NewQuery([Optional] [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object FormToCenterOn, [In] bool bNonModal = false);

        /// <summary>
        /// Omitting `lqueryid` sends 0, as set by `DefaultParameterValue`. `bNonModal` is false
        /// unless given, as in `NewQuery`.
        /// </summary>
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int OpenQuery([Optional] [DefaultParameterValue(0)] [In] int lqueryid, [Optional] [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object FormToCenterOn, [In] bool bNonModal = false);

        [DispId(1610809365)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int ProcessVBMacro([In] int lqid, [In] bool bNoUI = false);

        /// <summary>
        /// The result is a `VBA.Collection` interface pointer, read through that interface's
        /// members rather than as a .NET collection.
        /// </summary>
        [DispId(1610809366)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Collection GetAllValidQTypes();

        [DispId(1610809367)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string StandardQueryMessage([In] EStandardQueryMsg lMsg);

        [DispId(1610809368)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateQueryOutputLimits([In] bool bHasLimits, [In] EOutputLimitStyle lStyle, [In] int lNumRecs);

        [DispId(1610809369)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateQueryType([In] bbQueryTypes Qtype);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809370)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateSearchType([In] bbSearchTypes SearchType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809371)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateYNFormat([In] EYesNoFormat lYNFormat);

        /// <summary>
        /// `lQtype` and `lQFormat` come back as plain ints, unlike the enum-typed parameters
        /// elsewhere here. Callers cast them to `bbQueryTypes` or `EQFormats` themselves. The bool
        /// return is separate from the three values written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809372)]
        bool GetQueryTypeFormatandName([In] int lqueryid, [In] [Out] ref int lQtype, [In] [Out] ref int lQFormat, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sQName, [Optional] [In] [Out] ref bbSearchTypes lSearchType);

        /// <summary>
        /// All six parameters are `ref`, so each may be rewritten by the server. `ValidTypesArray`
        /// travels as a VARIANT, whose contents are whatever the caller put in the `object`.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809373)]
        bool PromptAddNewQuery([In] [Out] ref bool bPrompt, [In] [Out] ref bbQueryTypes Qtype, [In] [Out] ref EQFormats QFormat, [In] [Out] ref EQUsedAs UsedAs, [Optional] [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object Mainfrm, [Optional] [MarshalAs(UnmanagedType.Struct)] [In] [Out] ref object ValidTypesArray);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809374)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetPreference([In] int pc);

        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int LookupQueryIDByName([MarshalAs(UnmanagedType.BStr)] [In] string sName);

        /// <summary>
        /// `sViewName`, `sIDFieldName` and `sOrderBy` are written back through `ref`. When omitted,
        /// `bIgnoreQueryOrder` and `bDoNotHandleError` are false, and `lValidQType` is the
        /// `bbQueryTypes` value cast from -99.
        /// </summary>
        [DispId(1610809378)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetViewToJoinOn([In] int lQueriesID, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sViewName, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sIDFieldName, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sOrderBy, [In] bool bIgnoreQueryOrder = false, [In] bool bDoNotHandleError = false, [MarshalAs(UnmanagedType.BStr)] [In] string sDateformat = "", [In] bbQueryTypes lValidQType = (bbQueryTypes)(-99));

        /// <summary>
        /// The id is passed by `ref`, so after the call the caller's variable holds whatever value
        /// the server left in it.
        /// </summary>
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DiscardQueryView([In] [Out] ref int lQueriesID);

        /// <summary>
        /// Takes the same three `ref` strings as `GetViewToJoinOn`, but `lValidQueryType` and
        /// `bIgnoreQueryOrder` are required here and nothing is returned.
        /// </summary>
        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetDataObjectViewToJoinOn([In] int lQueriesID, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sViewName, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sIDFieldName, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string sOrderBy, [In] bbQueryTypes lValidQueryType, [In] bool bIgnoreQueryOrder);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809381)]
        bbSearchTypes MapQTypetoSearchType([In] bbQueryTypes QueryType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809382)]
        bbQueryTypes MapSearchTypeToQType([In] bbSearchTypes SrchType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809383)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetUserQuerySQL([In] int lqueryid);

        /// <summary>
        /// `SQLstmt` and `countingsql` are both in-and-out strings. A caller reading either after
        /// the call sees the server's text, not the text it passed. `oSQL` and `oQHdr` may likewise
        /// be replaced by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809384)]
        bool BuildUserQuerySQL([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref CSqlStmt oSQL, [MarshalAs(UnmanagedType.Interface)] [In] [Out] ref CQueryHeader oQHdr, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string SQLstmt, [In] bool docount, [MarshalAs(UnmanagedType.BStr)] [In] [Out] [Optional] [DefaultParameterValue("")] ref string countingsql);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809385)]
        void ExportQuery([In] int lqueryid, [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frmMain);

        [DispId(1610809386)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadYesNoCombo([MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object cbo);

        [DispId(1610809387)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string LookupQFieldDescription([In] int lQueryFieldID);

        [DispId(1610809388)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MailQuery([In] int lqueryid, [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frmMain);

        [DispId(1610809389)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool MergeQueries([In] int qid1, [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frm);

        [DispId(1610809390)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool RenameQuery([MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frm, [In] [Out] ref int lqueryid);

        [DispId(1610809391)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteMultipleQueries([MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frm);

        /// <summary>
        /// `cAskFields` and `oSQL` carry `IDispatchConstant`. When they are left out, the value
        /// sent is a dispatch wrapper around null rather than an object.
        /// </summary>
        [DispId(1610809392)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool RefreshSingleStaticQuery([In] int qid, [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frm, [In] bool bShowMsg, [Optional] [MarshalAs(UnmanagedType.Interface)] [IDispatchConstant] [In] [Out] ref Collection cAskFields, [Optional] [MarshalAs(UnmanagedType.Interface)] [IDispatchConstant] [In] [Out] ref CSqlStmt oSQL);

        [DispId(1610809394)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowQueryProps([In] int lqueryid, [MarshalAs(UnmanagedType.IDispatch)] [In] [Out] ref object frmMain);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809395)]
        void UnlockView([In] int lInstanceHandle);

        [DispId(1610809396)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool UsedAsMergeSource([In] int lqueryid);

        [DispId(1610809397)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool UsedByAnotherQuery([In] int lqueryid);

        /// <summary>
        /// Omitting `lUserID` sends 0, since an `Optional` int with no `DefaultParameterValue` gets
        /// `default(int)`.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool UserHasRightsToModifyQuery([In] int lqueryid, [Optional] [In] int lUserID);

        [DispId(1610809400)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RefreshPrefs();

        /// <summary>
        /// `pc` is typed `PreferenceConst` here while `GetPreference` takes a plain int. `prefval`
        /// is sent as a VARIANT whose type follows the runtime type of the object passed.
        /// </summary>
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetPreference([In] PreferenceConst pc, [MarshalAs(UnmanagedType.Struct)] [In] object prefval);

        [DispId(1610809402)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CloseDown();

        /// <summary>
        /// Unlike most members here, the header and statement are in-only and not `ref`, so the
        /// server cannot replace the caller's references to them.
        /// </summary>
        [DispId(1610809403)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void WebSaveQuery([MarshalAs(UnmanagedType.Interface)] [In] CQueryHeader oQHdr, [MarshalAs(UnmanagedType.Interface)] [In] CSqlStmt oSqlStmt, [In] bool bDirtySortOrFilter);

        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DisplayPrefs();

        /// <summary>
        /// `lInstanceHandle` comes back through `ref`. That variable can then be passed to
        /// `LQ_ReleaseSharedLock`, which also takes it by `ref`.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809406)]
        bool LQ_AcquireSharedLock([In] int QueryID, [In] [Out] ref int lInstanceHandle);

        /// <summary>
        /// The handle is passed by `ref`, so the caller's variable holds whatever value the server
        /// writes into it on release.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809407)]
        void LQ_ReleaseSharedLock([In] [Out] ref int lInstanceHandle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809409)]
        int ReferenceCount();

        /// <summary>
        /// When omitted, `bHandleErrors` is sent as true, `bNoCSVHeader` as false, `SepChar` as a
        /// comma and `QuoteChar` as a double quote. The last two are `ref`, so server changes flow
        /// back. `oSQL` and `oQHdr` are in-only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809410)]
        bool ExportQuery_NoUI([In] int lqueryid, [In] bbExporterFormats ExportFormat, [MarshalAs(UnmanagedType.BStr)] [In] string sFileName, [Optional] [DefaultParameterValue(true)] [In] bool bHandleErrors, [MarshalAs(UnmanagedType.Interface)] [Optional] [In] CSqlStmt oSQL, [MarshalAs(UnmanagedType.Interface)] [Optional] [In] CQueryHeader oQHdr, [Optional] [DefaultParameterValue(false)] [In] bool bNoCSVHeader, [Optional] [DefaultParameterValue(",")] [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string SepChar, [Optional] [DefaultParameterValue("\"")] [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string QuoteChar);

        [DispId(1610809411)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string LastErrorDesc();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809412)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateQueryFormat([In] EQFormats fmt);

        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateUsedAs([In] EQUsedAs lUsedAs);

        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateMergeOperator([In] EMergeOperator MergeOp);

        [DispId(1610809419)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetOperatorTranslation([In] bbSQLOperators lOperator);

        [DispId(1610809422)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateQueryRights([In] bool bCanExecute, [In] bool bCanModify);

        /// <summary>
        /// The result arrives as a VARIANT converted to `object`, so callers check its runtime type
        /// before casting.
        /// </summary>
        [DispId(1610809426)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object LoadByLookupFlag([In] ELOOKUPFLAGS lf, [In] int lAttributeInstance);
    }
}
