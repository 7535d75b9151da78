/*
 * Declares a COM-imported coclass in which every member is extern with InternalCall, so no logic
 * runs in managed code and the runtime marshals each call to the COM object created from the class
 * Guid. The class implements _CQueryServer, CQueryServer and IBBQueryServer. Several
 * IBBQueryServer members are explicit implementations, reachable only through an IBBQueryServer
 * reference, and sit beside public members with the same or similar names. Strings cross as BSTR
 * and object arguments as VARIANT or IDispatch. In/Out ref parameters let the COM side write
 * results back into the caller's variables, which is how most methods here return more than one
 * value. Query ids travel as plain ints between members such as LookupQueryIDByName, OpenQuery,
 * DeleteQ and the lock methods.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using VBA;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// With ComImport and this Guid, new CQueryServerClass() activates the COM object registered
    /// under that CLSID. FCanCreate marks the coclass as creatable. ClassInterfaceType.None
    /// generates no class interface, so late-bound callers see only the implemented interfaces.
    /// DispId values fix each member's dispatch identity and must not be changed.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("A6FF2FA4-33B1-11D2-BCA2-00E0290E1347"), ClassInterface(ClassInterfaceType.None)]
    public class CQueryServerClass : _CQueryServer, CQueryServer, IBBQueryServer
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030001)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string BuildCriteriaSQL([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSqlStmt oSqlStmt, [In] int lSelectFromQID, [In] int lOneRecordID, [In, Optional] bbSearchTypes lOneStudentSearchType);

        /// <summary>
        /// Returns nothing, unlike DeleteQ, which reports a bool. Without PreserveSig, a failing
        /// HRESULT from the COM side reaches the caller as an exception rather than as a return
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public extern virtual void DeleteQNoUI([In] int lqueryid);

        /// <summary>
        /// SepChar and QuoteChar default to a comma and a double quote. They are ref, so the COM
        /// side may write changed values back into the caller's variables. sTempDir and sFileName
        /// default to empty strings, and bNoCSVHeader defaults to false. Both oSqlStmt and oQHdr
        /// are passed by reference as COM interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030004)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string ExportQueryToWebFile([In] bbExporterFormats ExportFormat, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CSqlStmt oSqlStmt, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CQueryHeader oQHdr, [In, Optional, DefaultParameterValue(false)] bool bNoCSVHeader, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue(",")] ref string SepChar, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("\"")] ref string QuoteChar, [In, MarshalAs(UnmanagedType.BStr)] string sTempDir = "", [In, MarshalAs(UnmanagedType.BStr)] string sFileName = "");

        /// <summary>
        /// The return is marshaled as a VARIANT and unwrapped to object. A caller must check its
        /// runtime type before casting, because the signature fixes no element type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005)][return: MarshalAs(UnmanagedType.Struct)]
        public extern virtual object GetDateCriteriaComboItems([In] EFormatDescriptors lFormatDesc);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        public extern virtual bool QuerySelectsFromQuery([In] int lqueryid);

        /// <summary>
        /// The explicit IBBQueryServer.RecordIsInQuery below has the same argument list. Which body
        /// a call reaches depends on whether the caller holds the class or the interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        public extern virtual bool RecordIsInQuery([In] int lqid, [In] int lRecordID);

        /// <summary>
        /// A separate public NumRecordsInQuery with the same int-in, int-out shape appears further
        /// down. Both are extern, so neither delegates to the other in managed code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        public extern virtual int NumRecsIsInQuery([In] int lqid);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        public extern virtual int GetPrimayKeyQueryFieldID([In] bbQueryTypes lQtype);

        /// <summary>
        /// sTry is Optional with no stated default, so callers may omit it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetUniqueQueryName([In, Optional, MarshalAs(UnmanagedType.BStr)] string sTry);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000b)]
        public extern virtual bool DeleteQ([In] int lqueryid);

        /// <summary>
        /// Takes the session context by reference, so the COM side can replace the caller's
        /// IBBSessionContext variable. IBBQueryServer.Init below has an identical signature and
        /// serves calls made through that interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000c)]
        public extern virtual void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext qsc);

        /// <summary>
        /// Returns a CSqlStmt interface, the same type that BuildCriteriaSQL, ExportQueryToWebFile
        /// and BuildUserQuerySQL take by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000d)][return: MarshalAs(UnmanagedType.Interface)]
        public extern virtual CSqlStmt LoadCriteriaSQL([In] int lqid);

        /// <summary>
        /// bTriedExclusive is In/Out: the caller's current flag goes in, and the COM side may
        /// overwrite it alongside the returned message string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000e)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string LQ_ExclusiveLockMsg([In] int qid, [In, MarshalAs(UnmanagedType.BStr)] string qname, [In, Out] ref bool bTriedExclusive);

        /// <summary>
        /// Both lInstance and bOthersOpen are In/Out. The bool return is separate from the
        /// bOthersOpen value written back, so callers should read all three.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000f)]
        public extern virtual bool LQ_SharedCheckOthers([In] int qid, [In, Out] ref int lInstance, [In, Out] ref bool bOthersOpen);

        /// <summary>
        /// Takes the instance by value. LQ_ReleaseSharedLock takes its handle by reference, so only
        /// that one can change the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030010)]
        public extern virtual bool LQ_UnlockSharedLock([In] int instance);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030011)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string MakeCountStarSQL([In, MarshalAs(UnmanagedType.BStr)] string sql, [In] int lCriteriaCount, [In] bbQueryTypes lQtype);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030012)]
        public extern virtual bbDataObjConstants MapSearchTypeToDataConst([In] bbSearchTypes lSearchType);

        /// <summary>
        /// FormToCenterOn is an optional IDispatch passed by reference. bNonModal defaults to
        /// false, the same default that OpenQuery and RunQuery use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        public extern virtual int NewQuery([In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In] bool bNonModal = false);

        /// <summary>
        /// lqueryid defaults to 0 when omitted, and the int result comes back from the COM call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030014)]
        public extern virtual int OpenQuery([In, Optional, DefaultParameterValue(0)] int lqueryid, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In] bool bNonModal = false);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        public extern virtual int ProcessVBMacro([In] int lqid, [In] bool bNoUI = false);

        /// <summary>
        /// Returns a VBA Collection marshaled as a COM interface. Its items are untyped, so callers
        /// must cast each one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030016)][return: MarshalAs(UnmanagedType.Interface)]
        public extern virtual Collection GetAllValidQTypes();

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030017)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string StandardQueryMessage([In] EStandardQueryMsg lMsg);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030018)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateQueryOutputLimits([In] bool bHasLimits, [In] EOutputLimitStyle lStyle, [In] int lNumRecs);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030019)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateQueryType([In] bbQueryTypes Qtype);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001a)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateSearchType([In] bbSearchTypes SearchType);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001b)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateYNFormat([In] EYesNoFormat lYNFormat);

        /// <summary>
        /// lQtype is an int here. The public overload further down takes bbQueryTypes, so the
        /// argument's static type picks which one binds. lSearchType is an optional In/Out enum.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001c)]
        public extern virtual bool GetQueryTypeFormatandName([In] int lqueryid, [In, Out] ref int lQtype, [In, Out] ref int lQFormat, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sQName, [In, Out, Optional] ref bbSearchTypes lSearchType);

        /// <summary>
        /// Every parameter is In/Out, so a caller's prompt flag, type, format and usage values can
        /// all be rewritten. Mainfrm and ValidTypesArray are optional, marshaled as IDispatch and
        /// VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001d)]
        public extern virtual bool PromptAddNewQuery([In, Out] ref bool bPrompt, [In, Out] ref bbQueryTypes Qtype, [In, Out] ref EQFormats QFormat, [In, Out] ref EQUsedAs UsedAs, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object Mainfrm, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object ValidTypesArray);

        /// <summary>
        /// Takes a plain int and returns a VARIANT. SetPreference takes a PreferenceConst instead,
        /// so reading and writing a preference use different key types.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001e)][return: MarshalAs(UnmanagedType.Struct)]
        public extern virtual object GetPreference([In] int pc);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030020)]
        public extern virtual int LookupQueryIDByName([In, MarshalAs(UnmanagedType.BStr)] string sName);

        /// <summary>
        /// sViewName, sIDFieldName and sOrderBy are outputs written back through ref. The enum
        /// default is cast from an integer, so it need not match a named bbQueryTypes member.
        /// sDateformat defaults to empty, and both bool switches default to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030022)]
        public extern virtual int GetViewToJoinOn([In] int lQueriesID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sViewName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sIDFieldName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sOrderBy, [In] bool bIgnoreQueryOrder = false, [In] bool bDoNotHandleError = false, [In, MarshalAs(UnmanagedType.BStr)] string sDateformat = "", [In] bbQueryTypes lValidQType = (bbQueryTypes)(-99));

        /// <summary>
        /// Takes the id by reference. The overload further down takes it by value, and the two are
        /// told apart only by the ref modifier at the call site.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030023)]
        public extern virtual void DiscardQueryView([In, Out] ref int lQueriesID);

        /// <summary>
        /// Returns its results through the three ref strings.
        /// IBBQueryServer.GetDataObjectViewToJoinOn below has the same signature for interface
        /// callers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030024)]
        public extern virtual void GetDataObjectViewToJoinOn([In] int lQueriesID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sViewName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sIDFieldName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sOrderBy, [In] bbQueryTypes lValidQueryType, [In] bool bIgnoreQueryOrder);

        /// <summary>
        /// MapQueryTypeToSearchType further down has the same parameter and return types under a
        /// different name. Both are separate extern entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030025)]
        public extern virtual bbSearchTypes MapQTypetoSearchType([In] bbQueryTypes QueryType);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030026)]
        public extern virtual bbQueryTypes MapSearchTypeToQType([In] bbSearchTypes SrchType);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030027)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetUserQuerySQL([In] int lqueryid);

        /// <summary>
        /// countingsql is an In/Out string and SQLstmt receives the built statement. docount is
        /// passed by value alongside them, and the bool return is separate from both strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030028)]
        public extern virtual bool BuildUserQuerySQL([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSqlStmt oSQL, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CQueryHeader oQHdr, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string SQLstmt, [In] bool docount, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string countingsql);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030029)]
        public extern virtual void ExportQuery([In] int lqueryid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002a)]
        public extern virtual void LoadYesNoCombo([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object cbo);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002b)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string LookupQFieldDescription([In] int lQueryFieldID);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002c)]
        public extern virtual void MailQuery([In] int lqueryid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002d)]
        public extern virtual bool MergeQueries([In] int qid1, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frm);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002e)]
        public extern virtual bool RenameQuery([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frm, [In, Out] ref int lqueryid);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002f)]
        public extern virtual bool DeleteMultipleQueries([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frm);

        /// <summary>
        /// cAskFields and oSQL are optional COM interfaces. IDispatchConstant marks their omitted
        /// default as an IDispatch constant. The later overload swaps these two for IDispatch
        /// objects and adds bFromQueue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030030)]
        public extern virtual bool RefreshSingleStaticQuery([In] int qid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frm, [In] bool bShowMsg, [In, Out, Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant] ref Collection cAskFields, [In, Out, Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant] ref CSqlStmt oSQL);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030032)]
        public extern virtual void ShowQueryProps([In] int lqueryid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030033)]
        public extern virtual void UnlockView([In] int lInstanceHandle);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030034)]
        public extern virtual bool UsedAsMergeSource([In] int lqueryid);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030035)]
        public extern virtual bool UsedByAnotherQuery([In] int lqueryid);

        /// <summary>
        /// lUserID is Optional with no stated default, so callers may pass only the query id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030036)]
        public extern virtual bool UserHasRightsToModifyQuery([In] int lqueryid, [In, Optional] int lUserID);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030038)]
        public extern virtual void RefreshPrefs();

        /// <summary>
        /// prefval is marshaled as a VARIANT, so any value boxed into object crosses as-is. The key
        /// type differs from GetPreference's int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030039)]
        public extern virtual void SetPreference([In] PreferenceConst pc, [In, MarshalAs(UnmanagedType.Struct)] object prefval);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003a)]
        public extern virtual void CloseDown();

        /// <summary>
        /// oQHdr and oSqlStmt pass by value here, so the COM side cannot replace the caller's
        /// references as it can in the ref-taking members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003b)]
        public extern virtual void WebSaveQuery([In, MarshalAs(UnmanagedType.Interface)] CQueryHeader oQHdr, [In, MarshalAs(UnmanagedType.Interface)] CSqlStmt oSqlStmt, [In] bool bDirtySortOrFilter);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003d)]
        public extern virtual void DisplayPrefs();

        /// <summary>
        /// Writes a handle back through lInstanceHandle, the same int type that
        /// LQ_ReleaseSharedLock takes by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003e)]
        public extern virtual bool LQ_AcquireSharedLock([In] int QueryID, [In, Out] ref int lInstanceHandle);

        /// <summary>
        /// Because the handle is ref, the COM side may overwrite the caller's variable during
        /// release.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003f)]
        public extern virtual void LQ_ReleaseSharedLock([In, Out] ref int lInstanceHandle);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030041)]
        public extern virtual int ReferenceCount();

        /// <summary>
        /// bHandleErrors defaults to true and bNoCSVHeader to false. SepChar and QuoteChar default
        /// to a comma and a double quote and may be written back. oSQL and oQHdr are optional
        /// interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030042)]
        public extern virtual bool ExportQuery_NoUI([In] int lqueryid, [In] bbExporterFormats ExportFormat, [In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In, Optional, DefaultParameterValue(true)] bool bHandleErrors, [In, Optional, MarshalAs(UnmanagedType.Interface)] CSqlStmt oSQL, [In, Optional, MarshalAs(UnmanagedType.Interface)] CQueryHeader oQHdr, [In, Optional, DefaultParameterValue(false)] bool bNoCSVHeader, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue(",")] ref string SepChar, [In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("\"")] ref string QuoteChar);

        /// <summary>
        /// Returns a BSTR with no parameters, so it reads whatever text the COM object holds at the
        /// time of the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030043)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string LastErrorDesc();

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030044)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateQueryFormat([In] EQFormats fmt);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030045)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateUsedAs([In] EQUsedAs lUsedAs);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030046)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateMergeOperator([In] EMergeOperator MergeOp);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003004b)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetOperatorTranslation([In] bbSQLOperators lOperator);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003004e)][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string TranslateQueryRights([In] bool bCanExecute, [In] bool bCanModify);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030052)][return: MarshalAs(UnmanagedType.Struct)]
        public extern virtual object LoadByLookupFlag([In] ELOOKUPFLAGS lf, [In] int lAttributeInstance);

        /// <summary>
        /// An explicit implementation: reachable only through an IBBQueryServer reference, never
        /// through a CQueryServerClass variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBQueryServer.Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext qsc);

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBQueryServer.CloseDown();

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IBBQueryServer.GetDataObjectViewToJoinOn([In] int lQueriesID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sViewName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sIDFieldName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sOrderBy, [In] bbQueryTypes lValidQueryType, [In] bool bIgnoreQueryOrder);

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern bbDataObjConstants IBBQueryServer.MapSearchTypeToDataConst([In] bbSearchTypes SearchType);

        /// <summary>
        /// Same name as the earlier overload, but lQType is bbQueryTypes rather than int. Passing
        /// an enum selects this one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool GetQueryTypeFormatandName([In] int lqueryid, [In, Out] ref bbQueryTypes lQType, [In, Out] ref int lQFormat, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sQName, [In, Out, Optional] ref bbSearchTypes lSearchType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern bool IBBQueryServer.RecordIsInQuery([In] int lQID, [In] int lRecordID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual int NumRecordsInQuery([In] int lQID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bbQueryTypes MapSearchTypeToQueryType([In] bbSearchTypes SearchType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bbSearchTypes MapQueryTypeToSearchType([In] bbQueryTypes lQueryType);

        /// <summary>
        /// This overload takes cAskFields and oSQL as IDispatch objects instead of typed Collection
        /// and CSqlStmt interfaces. It adds an optional In/Out bFromQueue flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool RefreshSingleStaticQuery([In] int qid, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frm, [In] bool bShowMsg, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object cAskFields, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object oSQL, [In, Out, Optional] ref bool bFromQueue);

        /// <summary>
        /// oProcessResult is an IBBQueueProcessResults passed by reference, so the COM side can
        /// swap the caller's object. lFileType is a plain int, not the bbExporterFormats used
        /// elsewhere.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void QueueExportQuery([In] int lqueryid, [In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In] int lFileType, [In] bool bIncludeHeader, [In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBQueueProcessResults oProcessResult);

        /// <summary>
        /// The selected id, type and name come back through ref parameters. sCaption defaults to
        /// empty, and bNoAllowAddnew, bNoRelevant and bShowAggregates default to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool LookupQueryAllTypes([In, Out] ref int lSelectedQueryid, [In, Out] ref int lSelectedQueryType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string lselectedqueryname, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string sCaption, [In, Optional, DefaultParameterValue(false)] bool bNoAllowAddnew, [In, Out, Optional, DefaultParameterValue(false)] ref bool bNoRelevant, [In] bool bShowAggregates = false);

        /// <summary>
        /// Read-only and returned as an IDispatch object. Callers must cast it to a typed interface
        /// before use.
        /// </summary>
        public extern virtual object QueryHeader
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// All six parameters are In/Out, so the ids, types and operator the caller passes may be
        /// rewritten. bShowFormOnly defaults to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void QueueMergeQueries([In, Out] ref int lQueryID1, [In, Out] ref int lQueryType1, [In, Out] ref int lQueryID2, [In, Out] ref int lQueryType2, [In, Out] ref int lOperator, [In, Out, Optional, DefaultParameterValue(false)] ref bool bShowFormOnly);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void QueueQueryRefresh([In] int lqueryid, [In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBQueueProcessResults oProcessResult);

        /// <summary>
        /// SpecialName marks this as the getter of a property that takes an argument. C# callers
        /// reach it as an ordinary method call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string get_SpecialFieldList([In] eQueryFieldsSpecial lFieldType);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual int RunQuery([In] int lqueryid, [In] bool bNonModal = false);

        /// <summary>
        /// A read-write bool property whose getter and setter are both extern.
        /// </summary>
        public extern virtual bool ComingFromQueue
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void DiscardQueryView([In] int lQueriesID);

        /// <summary>
        /// ValidQueryTypes is an int array passed by reference with only In. The selected id, type
        /// and name return through ref. lqueryid is an optional ref defaulting to 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool LookupQuery([In] ref int[] ValidQueryTypes, [In, Out] ref int lSelectedQueryid, [In, Out] ref int lSelectedQueryType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sSelectedQueryName, [In, MarshalAs(UnmanagedType.IDispatch)] object frmMain, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string sCaption, [In, Optional, DefaultParameterValue(false)] bool bNoAllowAddnew, [In, Out, Optional, DefaultParameterValue(false)] ref bool bNoRelevant, [In, Optional, DefaultParameterValue(false)] bool bShowAggregates, [In, Optional, DefaultParameterValue(0)] ref int lqueryid);

        [MethodImpl(MethodImplOptions.InternalCall)]
        extern int IBBQueryServer.LookupQueryIDByName([In, MarshalAs(UnmanagedType.BStr)] string sName);

        /// <summary>
        /// oBBList crosses as a VARIANT by reference, and bClearCombo defaults to true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void LoadQueryCategories([In, MarshalAs(UnmanagedType.Struct)] ref object oBBList, [In] bool bClearCombo = true);

        /// <summary>
        /// Here oFrm is marshaled as a VARIANT, while OrganizeCategories marshals its form as
        /// IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ChangeCategory([In, MarshalAs(UnmanagedType.Struct)] object oFrm, [In] int lqueryid);

        /// <summary>
        /// bNeedsRefresh is In/Out, so the caller's flag may be set by the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void OrganizeCategories([In, MarshalAs(UnmanagedType.IDispatch)] object oFrm, [In, Out] ref bool bNeedsRefresh);

        /// <summary>
        /// ChangeQueryCategory writes an int category id and GetQueryCategory reads one back for a
        /// query id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ChangeQueryCategory([In] int lqueryid, [In] int lQueryCategoryID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual int GetQueryCategory([In] int lqueryid);

        /// <summary>
        /// bNonModal defaults to true here, unlike NewQuery, OpenQuery and RunQuery, which default
        /// to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual int NewGivingScoreQuery([In] ETopViewFilter_ModelingRecord lFilter, [In, Optional, MarshalAs(UnmanagedType.IDispatch)] object FormToCenterOn, [In] bool bNonModal = true);

        /// <summary>
        /// lqueryid is Optional, and ValidQueryTypesArray is an optional VARIANT passed by
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual int NewQueryList([In, Optional] int lqueryid, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object ValidQueryTypesArray, [In] bool bNonModal = false);

        /// <summary>
        /// oSuperGrid crosses as a VARIANT by reference, so the COM side may replace the caller's
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void LoadQueryUsage([In, MarshalAs(UnmanagedType.Struct)] ref object oSuperGrid, [In] int lqueryid);
    }
}
