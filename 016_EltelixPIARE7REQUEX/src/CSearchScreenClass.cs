/*
 * Declares a managed wrapper for a creatable COM class identified by its GUID. Every member is an
 * extern method with no managed body, so the runtime forwards each call to the COM object through
 * the interfaces listed on the class. Methods named get_ and set_ and marked SpecialName are the
 * two accessors of a COM property, so pairs such as get_AllowAddNew and set_AllowAddNew read and
 * write the same value. Strings cross the boundary as BSTRs, object values marked Struct as
 * VARIANTs, and object parameters marked IDispatch as automation interfaces.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// ComImport with this Guid lets new CSearchScreenClass() create the COM object by its class
    /// ID, and FCanCreate marks it as creatable. ClassInterfaceType.None means no class interface
    /// is generated, so callers reach the object only through the listed interfaces.
    /// </summary>
    [ComImport]
    [Guid("F085B687-68EF-11D2-BCDB-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CSearchScreenClass : _CSearchScreen, CSearchScreen, Eltelix.PIA.RE7.BBInterfaces.IBBSearchScreen, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety
    {
        /// <summary>
        /// SearchType is optional, so a late-bound caller may leave it out. The setter takes the
        /// same key before the new value, because COM puts the value of an indexed property last.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_AllowAddNew([In, Optional] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_AllowOpenAsList();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_AllowAddNew([In, Optional] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType, [In] bool displayDontAdd);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_AllowOpenAsList([In] bool systemOpenAsList);
        /// <summary>
        /// MoreSearchTypes is an in/out object array, which marshals as a SAFEARRAY of VARIANTs.
        /// Any array the callee leaves in it is copied back to the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddSearchType([In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes lSearchType, [In, Out] ref object[] MoreSearchTypes);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearSearchTypes();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_DefaultSearchType([In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes value);
        /// <summary>
        /// sQueryName is optional and in/out, so a query name can come back through it alongside
        /// the int return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetSearchQueryID([In] int lUserID, [In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType, [Optional, In, Out, MarshalAs(UnmanagedType.BStr)] ref string sQueryName);
        /// <summary>
        /// Interface return marshaling hands the result back through its IBBDataObject interface
        /// rather than as IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_SelectedDataObject();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbDataObjConstants get_SelectedDataObjectConstant();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetSearchQueryID([In] int lUserID, [In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType, [In] int lQID);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern int get_SelectedID();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbSearchScreenOption get_SelectedOption();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes get_SelectedSearchType();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ShowSearchForm();
        /// <summary>
        /// sc is passed by reference with interface marshaling, so a session context set by the
        /// callee flows back into the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext sc);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
        /// <summary>
        /// CustomProp is marshaled as a VARIANT, so any automation-compatible value can be passed
        /// under the string name. get_CustomProperty returns its value as a VARIANT boxed into
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_CustomProperty([In, MarshalAs(UnmanagedType.BStr)] string sPropertyName, [In, MarshalAs(UnmanagedType.Struct)] object CustomProp);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object get_CustomProperty([In, MarshalAs(UnmanagedType.BStr)] string sPropertyName);
        /// <summary>
        /// lNonIDFieldCount is an optional in/out int, so the call can report a count through it as
        /// well as return the BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SearchSQL([In, Out, Optional] ref int lNonIDFieldCount);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GLAddAcctType([In] Eltelix.PIA.RE7.BBInterfaces.bbGLAcctTypes AcctType, [In, Out] ref object[] MoreGLAcctTypes);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GLAddAcctCategory([In] Eltelix.PIA.RE7.BBInterfaces.bbGLAcctCategories AcctCategory, [In, Out] ref object[] MoreGLAcctCategories);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_SearchOnLoad();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_SearchOnLoad([In] bool bSearchOnLoad);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ExcludeIDsADD([In] int lID, [In, Optional] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ExcludeIDsClear([In, Optional] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SearchType);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_LimitFlags([In] Eltelix.PIA.RE7.BBInterfaces.RecordFinderLimits LimitFlags);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.RecordFinderLimits get_LimitFlags();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetSearchDataProgID([In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes lst);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ResetSearchToDefaults([In] int lUserID, [In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes lst);
        /// <summary>
        /// The first three parameters are in/out, so objects and the SQL string set by the callee
        /// are visible to the caller afterwards. bIgnoreAskFields is false when omitted, as set by
        /// DefaultParameterValue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool BuildSearchSQL([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oSQL, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oQhdr, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string SQLstmt, [In, Optional, DefaultParameterValue(false)] bool bIgnoreAskFields, [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object AskFieldsCollection);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetSQLComponents([In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes lSearchType, [In] int lSearchQID, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oSqlStmt, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object oQueryHeader);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SelectedIDAlpha();
        /// <summary>
        /// These two methods make up the IObjectSafety pair, which hosts call to read and set the
        /// object's safety options.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    }
}
