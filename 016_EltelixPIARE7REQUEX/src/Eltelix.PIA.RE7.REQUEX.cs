/*
 * Declares managed views of COM types so .NET code can call a COM query component: an interface
 * over a query header's settings and actions, and a creatable class with lookup operations. Every
 * member is an InternalCall or extern stub, so the runtime forwards each call to the COM object
 * and no logic runs in managed code. Strings cross as BSTR, DateTime values as OLE dates, enums as
 * their underlying integers and object values as VARIANTs. Creating CQueryLookupClass with new
 * asks COM for the class registered under its GUID, so the call fails unless that component is
 * registered on the machine.
 */
namespace Eltelix.PIA.RE7.REQUEX {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using Eltelix.PIA.RE7.BBInterfaces;

    /// <summary>
    /// The GUID is the IID used in QueryInterface when a COM object is cast to this interface, and
    /// a mismatch makes that cast throw. With no InterfaceType attribute the interface is treated
    /// as dual, so early-bound calls use vtable slots assigned in declaration order. Reordering,
    /// inserting or removing members shifts every later slot and misroutes calls. FHidden only
    /// hides the type from browsers.
    /// </summary>
    [Guid("5858DB34-4B9B-11D4-80B5-00B0D0119B1C")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface CQueryHeader___v0
    {
        /// <summary>
        /// The property and both its accessors carry the same DispId, which late-bound callers use.
        /// The getter and setter take two consecutive vtable slots, getter first.
        /// </summary>
        [DispId(1073938432)]
        int SystemID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938432)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938432)] [param: In] set; }
        [DispId(1073938433)]
        int QueryID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938433)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938433)] [param: In] set; }
        [DispId(1073938434)]
        string QueryName
        {
            // A returned BSTR is converted to a managed string, and a null BSTR arrives as null.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938434)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // [In] makes the value one-way: nothing the COM side does to it is copied back.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938434)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1073938435)]
        string QueryDesc
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938435)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938435)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// Enum-typed properties cross the boundary as plain integers, so any integer the COM side
        /// stores can be read back, even one with no named member.
        /// </summary>
        [DispId(1073938436)]
        bbQueryTypes QueryType { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938436)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938436)] [param: In] set; }
        [DispId(1073938437)]
        EQFormats QueryFormat { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938437)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938437)] [param: In] set; }
        [DispId(1073938438)]
        int UsedAs { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938438)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938438)] [param: In] set; }
        [DispId(1073938439)]
        bool OthersMayExecute { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938439)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938439)] [param: In] set; }
        [DispId(1073938440)]
        bool OthersMayModify { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938440)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938440)] [param: In] set; }
        [DispId(1073938441)]
        bool SuppressDups { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938441)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938441)] [param: In] set; }
        [DispId(1073938442)]
        int SelectFromQueryID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938442)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938442)] [param: In] set; }
        [DispId(1073938443)]
        bool OutputLimits { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938443)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938443)] [param: In] set; }
        [DispId(1073938445)]
        bool CreatedByQuery { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938445)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938445)] [param: In] set; }
        [DispId(1073938446)]
        string CreatedByProcessName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938446)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938446)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1073938447)]
        int LastSavedAsFormat { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938447)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938447)] [param: In] set; }
        [DispId(1073938448)]
        bool Hidden { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938448)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938448)] [param: In] set; }
        [DispId(1073938449)]
        bool HasAggregates { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938449)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938449)] [param: In] set; }
        [DispId(1073938450)]
        int NumRecords { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938450)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938450)] [param: In] set; }
        [DispId(1073938451)]
        int CreatedByID { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938451)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938451)] [param: In] set; }
        [DispId(1073938453)]
        string LastModifiedName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938453)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938453)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1073938454)]
        string SystemTableQueryName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938454)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1073938454)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// DateTime values marshal as OLE Automation dates, which hold a narrower range than
        /// DateTime.
        /// </summary>
        [DispId(1073938455)]
        DateTime DateLastRun { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938455)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938455)] [param: In] set; }
        [DispId(1073938456)]
        DateTime DateCreated { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938456)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938456)] [param: In] set; }
        [DispId(1073938457)]
        DateTime DateModified { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938457)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938457)] [param: In] set; }
        [DispId(1073938470)]
        bool SearchScreenQuery { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938470)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938470)] [param: In] set; }
        [DispId(1073938471)]
        bbSearchTypes SearchType { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938471)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938471)] [param: In] set; }

        /// <summary>
        /// A plain method declared among the properties still takes the next vtable slot after
        /// SearchType's getter and setter. Its position matters as much as any property's.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809365)]
        void SetSelectFromQueryID([In] int lNewID);
        /// <summary>
        /// Get-only, so only a getter slot exists and assigning to it does not compile.
        /// </summary>
        [DispId(1745027091)]
        bool ThisUserCanRun { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027091)] get; }
        [DispId(1745027090)]
        bool ThisUserCanModify { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027090)] get; }
        [DispId(1745027089)]
        MatchCreditOptions MatchCreditTo { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027089)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027089)] [param: In] set; }
        [DispId(1745027088)]
        bool IsMerged { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027088)] get; }
        [DispId(1745027087)]
        bool IsMergeOrphan { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027087)] get; }
        [DispId(1745027086)]
        int MergeQueryID1 { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027086)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027086)] [param: In] set; }
        [DispId(1745027085)]
        int MergeQueryID2 { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027085)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027085)] [param: In] set; }
        [DispId(1745027084)]
        EMergeOperator MergeOp { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027084)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027084)] [param: In] set; }
        [DispId(1745027083)]
        string Macroname
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027083)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027083)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027082)]
        SoftCreditOptions SoftCreditTo { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027082)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027082)] [param: In] set; }
        [DispId(1745027081)]
        SoftCreditDistributions SoftCreditRecipientDistribution { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027081)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027081)] [param: In] set; }
        [DispId(1745027080)]
        SoftCreditDistributions SoftCreditBothDistribution { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027080)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027080)] [param: In] set; }
        /// <summary>
        /// Read-only string: only the getter is declared, with the same BSTR return marshaling as
        /// the read-write string properties.
        /// </summary>
        [DispId(1745027078)]
        string CreatedByName { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] [DispId(1745027078)] get; }
        [DispId(1745027077)]
        int ElapsedMS { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027077)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027077)] [param: In] set; }

        /// <summary>
        /// Both flags are ref, yet C# lets COM callers omit ref and the arguments. An omitted
        /// argument becomes false in a temporary, and any value the callee writes back to it is
        /// discarded. The bool result comes from the COM method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809373)]
        bool LoadFromDB([In] [Out] [Optional] [DefaultParameterValue(false)] ref bool bDontLoadUserInfo, [In] [Out] [Optional] [DefaultParameterValue(false)] ref bool bDontLoadPrefs);
        [DispId(1745027075)]
        int OutputLimitNumRecs { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027075)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027075)] [param: In] set; }
        [DispId(1745027074)]
        EOutputLimitStyle OutputLimitsStyle { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027074)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027074)] [param: In] set; }
        /// <summary>
        /// IndexerName exposes this indexer to COM as Pref, while C# callers write
        /// header[prefconst]. The value crosses as a VARIANT, so callers must cast what the getter
        /// returns.
        /// </summary>
        [DispId(1745027073)]
        [IndexerName("Pref")]
        object this[[In] PreferenceConst prefconst] { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] [DispId(1745027073)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1745027073)] [param: In] [param: MarshalAs(UnmanagedType.Struct)] set; }


        /// <summary>
        /// Takes no arguments and returns nothing. A failing HRESULT from the COM side surfaces as
        /// an exception, since signatures are not preserved.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809377)]
        void SaveAsToDB();
        /// <summary>
        /// Same shape as SaveAsToDB but bound to its own DispId and slot, so the two calls reach
        /// different COM methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809379)]
        void SaveToDB();
        /// <summary>
        /// bNoUI passes by value and defaults to false. sDateformat is ref and defaults to
        /// "m/d/yyyy" when omitted. A caller that passes a variable may see it changed after the
        /// call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809383)]
        void UpdateLastRunInfo([In] [Optional] [DefaultParameterValue(false)] bool bNoUI, [In] [Out] [Optional] [MarshalAs(UnmanagedType.BStr)] [DefaultParameterValue("m/d/yyyy")] ref string sDateformat);
        /// <summary>
        /// When lProcessOption is omitted, -1 is cast to the enum and passed. The returned
        /// interface pointer is wrapped in a runtime callable wrapper typed as IBBReportInstance.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809385)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IBBReportInstance QueryControlReport([In][Out][Optional][DefaultParameterValue((EReR_ProcessOptions)(-1))] ref EReR_ProcessOptions lProcessOption, [In][Out][Optional][MarshalAs(UnmanagedType.Interface)][IDispatchConstant] ref CSqlStmt oSQL);
        /// <summary>
        /// Declared last, so it takes the final vtable slots even though its DispId is close to
        /// those of the first properties. Slot position follows declaration order, not DispId
        /// order.
        /// </summary>
        [DispId(1073938475)]
        int QueryCategory { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938475)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1073938475)] [param: In] set; }
    }

    [Guid("F085B6A3-68EF-11D2-BCDB-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class CQueryLookupClass : _CQueryLookup, CQueryLookup
    {
        /// <summary>
        /// The class exposes no class interface of its own, so these extern virtual methods forward
        /// to the COM object through the interfaces it lists. Casting an instance to either
        /// interface performs a QueryInterface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        public virtual extern void AddSearchType([In] bbSearchTypes lSearchType);
        /// <summary>
        /// Takes a single enum value passed by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809352)]
        public virtual extern void AddQueryType([In] bbQueryTypes lQtype);
        /// <summary>
        /// The session context is passed by reference, so the COM side may replace the caller's
        /// reference. The variable can point to a different object after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809353)]
        public virtual extern void Init([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext sc);
        /// <summary>
        /// Takes no arguments and returns nothing. As with every stub here, a failing HRESULT
        /// surfaces as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809354)]
        public virtual extern void CloseDown();
        /// <summary>
        /// If sCaption is omitted, an empty string is passed. oFormToCenterOn is marshaled as an
        /// IDispatch pointer. The bool result comes from the COM method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        public virtual extern bool ShowForm([In][Out][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sCaption, [In][Out][Optional][MarshalAs(UnmanagedType.IDispatch)] ref object oFormToCenterOn);
    }
}
