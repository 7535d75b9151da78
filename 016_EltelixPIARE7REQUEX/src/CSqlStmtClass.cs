/*
 * Declares a creatable COM class, so constructing CSqlStmtClass asks COM for the object registered
 * under its Guid. Every extern member then forwards to that object, with marshaling set by the
 * attributes. Each get_/set_ pair that shares one DispId forms the two halves of a single COM
 * property. Parameters marked [In] [Out] ref let the COM side overwrite the caller's variable, so
 * callers should not pass variables whose values they need to keep.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[Guid("A6FF2FA2-33B1-11D2-BCA2-00E0290E1347")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
public partial class CSqlStmtClass :
    _CSqlStmt,
    CSqlStmt,
    _IBBPropEnumerator,
    IBBSqlStmtEx
{
    [DispId(1610809364)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string TempViewName(
        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string sTableName);

    [DispId(1610809365)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string TempViewParentTable(
        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string sViewName);

    /// <summary>
    /// The setter takes its value by ref, so the argument must be a variable and cannot be a
    /// literal.
    /// </summary>
    [SpecialName]
    [DispId(1745027083)]
    public extern virtual void set_FiltersResolved(
        [In] [Out] ref bool p0);

    [SpecialName]
    [DispId(1745027083)]
    public extern virtual bool get_FiltersResolved();

    [DispId(1610809368)]
    public extern virtual void DebugSQLStmt();

    /// <summary>
    /// Unlike most property getters, this one takes arguments, and lSystemID defaults to 0 when it
    /// is omitted.
    /// </summary>
    [SpecialName]
    [DispId(1745027078)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string get_DistinctRowSqlbySearchType(
        [In] [Out] ref int bbSearchtype,
        [In] int lSystemID = 0);

    [DispId(1610809382)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string GetDistinctRowSQL(
        [In] [Out] ref int Qtype,
        [In] [MarshalAs(UnmanagedType.BStr)] string IDFieldName,
        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string sOrderBy,
        [In] [Out] ref bool bignoreorderby,
        [In] [Out] ref bool bReturnAllFields,
        [In] [Out] ref bool bForView);

    /// <summary>
    /// This has the same parameter list as GetDistinctRowSQL but a separate DispId, so the two are
    /// distinct COM calls.
    /// </summary>
    [DispId(1610809383)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string GetDistinctRowSQLEZ(
        [In] [Out] ref int Qtype,
        [In] [MarshalAs(UnmanagedType.BStr)] string IDFieldName,
        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string sOrderBy,
        [In] [Out] ref bool bignoreorderby,
        [In] [Out] ref bool bReturnAllFields,
        [In] [Out] ref bool bForView);

    /// <summary>
    /// The second argument is an optional by-ref VARIANT, and when it is omitted the interop layer
    /// passes a missing value. The result comes back as a VARIANT boxed into object.
    /// </summary>
    [DispId(1610809384)]
    [return: MarshalAs(UnmanagedType.Struct)]
    public extern virtual object LoadDistinctRowFields(
        [In] [Out] ref int lqueryid,
        [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object bignoreorderby);

    [DispId(1610809396)]
    public extern virtual void CloseDown();

    /// <summary>
    /// This Init takes the session context and an optional by-ref flag that defaults to false. A
    /// second Init overload further down takes a database enum in its place.
    /// </summary>
    [DispId(1610809399)]
    public extern virtual void Init(
        [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext qsc,
        [In] [Out] [Optional] [DefaultParameterValue(false)] ref bool UseGLDB);

    [SpecialName]
    [DispId(1745027076)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public extern virtual CSummaryManager get_SummaryManager();

    [SpecialName]
    [DispId(1745027076)]
    public extern virtual void set_SummaryManager(
        [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref CSummaryManager p0);

    [DispId(1610809401)]
    public extern virtual void Util_CloseDown();

    /// <summary>
    /// sysdb is marshaled as IDispatch, so any object passed here must be exposable to COM through
    /// IDispatch.
    /// </summary>
    [DispId(1610809402)]
    public extern virtual void Util_Init(
        [In] [Out] [MarshalAs(UnmanagedType.IDispatch)] ref object sysdb);

    [SpecialName]
    [DispId(1745027075)]
    public extern virtual bool get_NoCreateQDefs();

    [SpecialName]
    [DispId(1745027075)]
    public extern virtual void set_NoCreateQDefs(
        [In] [Out] ref bool p0);

    [DispId(1610809409)]
    public extern virtual bool SaveToDB([In] int lqueryid);

    /// <summary>
    /// Both optional arguments are by-ref VARIANTs that the COM side may write back into, and the
    /// statement text is returned as a BSTR.
    /// </summary>
    [DispId(1610809410)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string SQLString(
        [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object NoQDefs,
        [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object sCountingsql);

    [DispId(1610809411)]
    public extern virtual void LoadFromDB([In] int lqueryid);

    [DispId(1610809412)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string Util_GetTableName(
        [In] [MarshalAs(UnmanagedType.BStr)] string SelectTable);

    [DispId(1610809413)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string Util_GetTableNameAlias(
        [In] [MarshalAs(UnmanagedType.BStr)] string SelectTable);

    [DispId(1610809414)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string Util_GetBaseTableName(
        [In] [MarshalAs(UnmanagedType.BStr)] string SelectTable);

    [DispId(1610809415)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public extern virtual string Util_LookupDescription(
        [In] int QueryFieldID);

    /// <summary>
    /// ClearExposedProps, EnumProps, the second Init and the Parent accessors carry no DispId
    /// attribute here.
    /// </summary>
    public extern virtual void ClearExposedProps();

    public extern virtual void EnumProps();

    /// <summary>
    /// eDatabase defaults to eBBQueryDBLocal when the caller omits it.
    /// </summary>
    public extern virtual void Init(
        [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC,
        [In] EBBQueryDatabases eDatabase = EBBQueryDatabases.eBBQueryDBLocal);

    [SpecialName]
    [return: MarshalAs(UnmanagedType.Interface)]
    public extern virtual IBBQueryHeader get_Parent();

    /// <summary>
    /// Unlike the other setters, parent is passed by reference but is marked [In] only.
    /// </summary>
    [SpecialName]
    public extern virtual void set_Parent(
        [In] [MarshalAs(UnmanagedType.Interface)] ref IBBQueryHeader parent);
}
