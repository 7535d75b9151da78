/*
 * Gives .NET code a typed view of a COM dual interface for a SQL statement object, identified by
 * its GUID, so each call is forwarded to the COM implementation rather than run here. COM
 * properties appear as get_/set_ method pairs that share one DispId, and their setters take the
 * new value by reference. The interface is dual with no InterfaceType override, so members bind to
 * vtable slots in declaration order, and the order of members here must match the COM type.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;
namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("5858DB33-4B9B-11D4-80B5-00B0D0119B1C"), ComConversionLoss, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CSqlStmt
    {
        /// <summary>
        /// Both temp-view lookups pass their name argument by reference, so the COM side may
        /// overwrite the caller's variable as well as returning a string.
        /// </summary>
        [DispId(1610809364)]
        string TempViewName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sTableName);
        [DispId(1610809365)]
        string TempViewParentTable([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sViewName);
        /// <summary>
        /// set_FiltersResolved and get_FiltersResolved are the two halves of one COM property,
        /// shown by their shared DispId 1745027083.
        /// </summary>
        [DispId(1745027083)]
        void set_FiltersResolved([In, Out] ref bool p0);
        [DispId(1745027083)]
        bool get_FiltersResolved();
        [DispId(1610809368)]
        void DebugSQLStmt();
        [DispId(1745027078)]
        string get_DistinctRowSqlbySearchType([In, Out] ref int bbSearchtype, [In, Optional, DefaultParameterValue(0)] int lSystemID);

        /// <summary>
        /// GetDistinctRowSQL and GetDistinctRowSQLEZ declare identical parameters, and every
        /// argument except IDFieldName is passed by reference, so C# callers must supply variables.
        /// </summary>
        [DispId(1610809382)]
        string GetDistinctRowSQL([In, Out] ref int Qtype, [In, MarshalAs(UnmanagedType.BStr)] string IDFieldName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sOrderBy, [In, Out] ref bool bignoreorderby, [In, Out] ref bool bReturnAllFields, [In, Out] ref bool bForView);
        [DispId(1610809383)]
        string GetDistinctRowSQLEZ([In, Out] ref int Qtype, [In, MarshalAs(UnmanagedType.BStr)] string IDFieldName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sOrderBy, [In, Out] ref bool bignoreorderby, [In, Out] ref bool bReturnAllFields, [In, Out] ref bool bForView);

        /// <summary>
        /// Here bignoreorderby is an optional VARIANT, unlike the bool parameter of the same name
        /// in GetDistinctRowSQL.
        /// </summary>
        [DispId(1610809384)]
        object LoadDistinctRowFields([In, Out] ref int lqueryid, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object bignoreorderby);
        [DispId(1610809396)]
        void CloseDown();
        /// <summary>
        /// UseGLDB defaults to false; the session context is an interface pointer passed by
        /// reference.
        /// </summary>
        [DispId(1610809399)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext qsc, [In, Out, Optional, DefaultParameterValue(false)] ref bool UseGLDB);
        [DispId(1745027076)]
        CSummaryManager get_SummaryManager();
        [DispId(1745027076)]
        void set_SummaryManager([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSummaryManager p0);
        [DispId(1610809401)]
        void Util_CloseDown();
        /// <summary>
        /// The database object is marshalled as IDispatch, so its concrete type is not fixed by
        /// this declaration.
        /// </summary>
        [DispId(1610809402)]
        void Util_Init([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object sysdb);
        [DispId(1745027075)]
        bool get_NoCreateQDefs();
        [DispId(1745027075)]
        void set_NoCreateQDefs([In, Out] ref bool p0);

        // Methods
        [DispId(1610809409)]
        bool SaveToDB([In] int lqueryid);

        /// <summary>
        /// Both optional arguments are marshalled as VARIANTs by reference, so their types are not
        /// fixed here either.
        /// </summary>
        [DispId(1610809410)]
        string SQLString([In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object NoQDefs, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object sCountingsql);
        [DispId(1610809411)]
        void LoadFromDB([In] int lqueryid);

        // Misc Public
        [DispId(1610809412)]
        string Util_GetTableName([In, MarshalAs(UnmanagedType.BStr)] string SelectTable);
        [DispId(1610809413)]
        string Util_GetTableNameAlias([In, MarshalAs(UnmanagedType.BStr)] string SelectTable);
        [DispId(1610809414)]
        string Util_GetBaseTableName([In, MarshalAs(UnmanagedType.BStr)] string SelectTable);
        [DispId(1610809415)]
        string Util_LookupDescription([In] int QueryFieldID);
        // Members the callers use that the type library text lacks (the statement's field lists and options).
        CFilterFields FilterFields { get; }
        CSelectFields SelectFields { get; }
        CSortFields SortFields { get; }
        /// <summary>
        /// Like FilterFields above, these properties carry no DispId and are reached through the
        /// vtable slots that follow Util_LookupDescription.
        /// </summary>
        int SelectFromQID { get; set; }
        bool IgnoreQueryOrder { get; set; }
        int RECIDFIELDID { get; set; }
    }
}
