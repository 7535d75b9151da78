/*
 * Gives .NET callers a typed COM dual interface to a static query object, whose members run in the
 * COM implementation. A session context is handed over through Init, the query is created with
 * Create or CreateWithoutPrompt, records are added by ID or from a SQL statement, and EndCreate
 * takes a form plus optional cancel and no-UI flags.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("5858DB5F-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CStaticQ
    {
        // Methods
        [DispId(1610809355)]
        void AddRecord([In] int lQECID);
        [DispId(1610809356)]
        bool AddviaSQLStmt([In, MarshalAs(UnmanagedType.BStr)] string sql, [In, MarshalAs(UnmanagedType.Struct)] object vIDFieldIndex);
        [DispId(1610809358)]
        void EndCreate([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In, Out, Optional, DefaultParameterValue(false)] ref bool bcancel, [In, Optional] bool bNoUI);
        [DispId(1610809362)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext qsc);
        [DispId(1610809363)]
        void CloseDown();
        /// <summary>
        /// qid has no DispId, so it is bound by its vtable position between CloseDown and Create.
        /// </summary>
        int qid { get; }
        /// <summary>
        /// bHidden uses a C# default rather than DefaultParameterValue, and the ref parameters
        /// still need caller variables even where they have defaults.
        /// </summary>
        [DispId(1610809364)]
        bool Create([In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType, [In, MarshalAs(UnmanagedType.BStr)] string sFromProcessName, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string sDescription, [In, Optional, DefaultParameterValue(0)] int lSystemID, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sDefaultQName, [In, Out, Optional, DefaultParameterValue(true)] ref bool bOthersMayExecute, [In, Out, Optional, DefaultParameterValue(true)] ref bool bOthersMayModify, [In] bool bHidden = false);
        /// <summary>
        /// SearchType is a plain int here, not the bbSearchTypes enum that Create takes.
        /// </summary>
        [DispId(1610809372)]
        bool CreateWithoutPrompt([In] int SearchType, [In, MarshalAs(UnmanagedType.BStr)] string sFromProcessName, [In, MarshalAs(UnmanagedType.BStr)] string sQName, [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string sDescription, [In] bool bOthersExecute = true, [In] bool bOthersModify = true, [In] int lIncludeIn = 0, [In] bool bHidden = false, [In] bool bForceOverWrite = false);
    }
}
