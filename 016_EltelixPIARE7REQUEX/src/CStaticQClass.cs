/*
 * Wraps a COM object created from the class GUID, with each extern method forwarded by the runtime
 * to the COM implementation and tagged with a DispId so that late-bound IDispatch callers reach
 * the same members. The ComSourceInterfaces string names the event source interface as a
 * null-separated list, and implementing the matching event interface lets .NET handlers subscribe
 * through COM connection points.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("A6FF2FC9-33B1-11D2-BCA2-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("Eltelix.PIA.RE7.REQUEX.__CStaticQ\0\0")]
    public partial class CStaticQClass : _CStaticQ, CStaticQ, __CStaticQ_Event, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety
    {
        /// <summary>
        /// vIDFieldIndex is sent as a VARIANT, so any .NET value with a VARIANT form may be passed,
        /// and null arrives as VT_EMPTY.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809356)]
        public virtual extern bool AddviaSQLStmt([In][MarshalAs(UnmanagedType.BStr)] string sql, [In][MarshalAs(UnmanagedType.Struct)] object vIDFieldIndex);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        public virtual extern void AddRecord([In] int lQECID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809362)]
        public virtual extern void Init([In][Out][MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext qsc);
        /// <summary>
        /// Omitted trailing arguments take the listed defaults, so a call with only the first three
        /// arguments sends an empty description, system ID 0, both sharing flags true and bHidden
        /// false; the ref strings and flags are copied back, so the caller sees whatever the COM
        /// object wrote.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809364)]
        public virtual extern bool Create([In] bbSearchTypes SearchType, [In][MarshalAs(UnmanagedType.BStr)] string sFromProcessName, [In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In][Out] [Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDescription, [In] [Optional][DefaultParameterValue(0)] int lSystemID, [In][Out][Optional][MarshalAs(UnmanagedType.BStr)] ref string sDefaultQName, [In][Out][Optional][DefaultParameterValue(true)] ref bool bOthersMayExecute, [In][Out][Optional][DefaultParameterValue(true)] ref bool bOthersMayModify, [In] bool bHidden = false);
        /// <summary>
        /// SearchType is a plain int here rather than bbSearchTypes, so an enum value must be cast;
        /// omitted arguments give an empty description, both sharing flags true, lIncludeIn 0, and
        /// bHidden and bForceOverWrite false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809372)]
        public virtual extern bool CreateWithoutPrompt([In] int SearchType, [In][MarshalAs(UnmanagedType.BStr)] string sFromProcessName, [In][MarshalAs(UnmanagedType.BStr)] string sQName, [In][Out][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDescription, [In] bool bOthersExecute = true, [In] bool bOthersModify = true, [In] int lIncludeIn = 0, [In] bool bHidden = false, [In] bool bForceOverWrite = false);
        /// <summary>
        /// bcancel is in-out, so after the call it holds whatever the COM object left in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809358)]
        public virtual extern void EndCreate([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object FormToCenterOn, [In][Out][Optional][DefaultParameterValue(false)] ref bool bcancel, [In][Optional] bool bNoUI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809363)]
        public virtual extern void CloseDown();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    }
}
