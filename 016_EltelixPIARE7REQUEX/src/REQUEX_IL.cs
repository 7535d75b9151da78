/*
 * Declares managed views of five COM interfaces so that .NET callers can drive query-related COM
 * objects: a field tree, a query header, a query lookup, a single query object and a query
 * collection. Each interface is marked ComImport with a fixed GUID, so the runtime sends every
 * call to the underlying COM object, and most members carry a DispId that names them to that
 * object. Four of the interfaces take a session context through Init and expose a CloseDown. The
 * header and lookup rely on optional by-reference parameters whose defaults are declared here, and
 * the collection hands back single query objects and can be walked with foreach.
 */
namespace Eltelix.PIA.RE7.REQUEX {
    /// <summary>
    /// Field tree interface. Its Init takes the session context as an input-only value, while the
    /// other Init methods in this file pass it by reference in both directions.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("5858DBA9-4B9B-11D4-80B5-00B0D0119B1C")]
    [System.Runtime.InteropServices.TypeLibType((short)4304)]
    public interface _CQueryFieldTree {
        /// <summary>
        /// InternalCall on a ComImport interface leaves the method body to the runtime, which
        /// forwards the call to the COM object. The methods below repeat this same pairing with a
        /// DispId.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809345)]
        void CloseDown();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809346)]
        void Init([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC);
    }
    /// <summary>
    /// Query header interface. Unlike the other four interfaces, it declares neither Init nor
    /// CloseDown.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType((short)4304)]
    [System.Runtime.InteropServices.Guid("BA061D7B-CF72-42A9-9555-74C4FF2BA456")]
    public interface _CQueryHeader {
        /// <summary>
        /// The ID goes to the COM object as a plain input integer. This declaration does no
        /// checking of its own.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809365)]
        void SetSelectFromQueryID([System.Runtime.InteropServices.In] int lNewID);
        /// <summary>
        /// Both flags are marshalled in and back out, so any value the COM side writes lands in the
        /// caller's variables. A C# caller may leave either one out, and false is then passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809373)]
        bool LoadFromDB([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bDontLoadUserInfo, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bDontLoadPrefs);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809377)]
        void SaveAsToDB();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809379)]
        void SaveToDB();
        /// <summary>
        /// bNoUI travels one way with a default of false. sDateformat crosses as a BSTR in both
        /// directions with the shown default, so the caller's string can be replaced on return.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809383)]
        void UpdateLastRunInfo([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] bool bNoUI, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("m/d/yyyy"), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDateformat);
        /// <summary>
        /// Returns the report object as a COM interface pointer. An omitted lProcessOption becomes
        /// EReR_ProcessOption_Default. IDispatchConstant makes an omitted oSQL arrive as an empty
        /// dispatch reference instead of a real statement object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809385)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance QueryControlReport([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions.EReR_ProcessOption_Default)] ref Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions lProcessOption, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.CompilerServices.IDispatchConstant] ref CSqlStmt oSQL);
    }
    /// <summary>
    /// Query lookup interface. It takes search and query types through the Add methods and a
    /// session through Init, then shows a form and reports the choice through read-only properties.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("5858DB84-4B9B-11D4-80B5-00B0D0119B1C")]
    [System.Runtime.InteropServices.TypeLibType((short)4304)]
    public interface _CQueryLookup {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809351)]
        void AddSearchType([System.Runtime.InteropServices.In] Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes lSearchType);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809352)]
        void AddQueryType([System.Runtime.InteropServices.In] Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes lQtype);
        /// <summary>
        /// Here the session context is passed by reference in both directions, so the COM side can
        /// hand back a different context object to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809353)]
        void Init([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext sc);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809354)]
        void CloseDown();
        /// <summary>
        /// The caption crosses as a BSTR, and an empty string is used when it is left out.
        /// oFormToCenterOn is passed as an IDispatch pointer, and unlike sCaption it has no
        /// declared default value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809355)]
        bool ShowForm([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sCaption, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object oFormToCenterOn);
        /// <summary>
        /// NoAllowAddnew is the only settable property in this interface. The three Selected
        /// properties below are get-only, so callers can read the selection but cannot preset it
        /// here.
        /// </summary>
        bool NoAllowAddnew { get; set; }
        int SelectedQueryID { get; }
        Eltelix.PIA.RE7.BBInterfaces.bbSearchTypes SelectedSearchType { get; }
        string SelectedQueryName { get; }
    }
    /// <summary>
    /// Single query interface. A query can be loaded either by its integer ID through Load or by a
    /// unique field and value through LoadByField.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType((short)4304)]
    [System.Runtime.InteropServices.Guid("5858DB3A-4B9B-11D4-80B5-00B0D0119B1C")]
    public interface _CQueryObject {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809396)]
        void CloseDown();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809407)]
        void Init([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSessionContext);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809408)]
        void Load([System.Runtime.InteropServices.In] int lID);
        /// <summary>
        /// vFieldValue is marshalled as a VARIANT, so the value's type travels with it. Which types
        /// suit a given bbQueryUniqueFields member is up to the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809425)]
        void LoadByField([System.Runtime.InteropServices.In] bbQueryUniqueFields lUniqueField, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vFieldValue);
    }
    /// <summary>
    /// DefaultMember("Item") makes Item the default member for late-bound callers. Inheriting
    /// IEnumerable lets C# foreach loops reach GetEnumerator below.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("5858DB44-4B9B-11D4-80B5-00B0D0119B1C")]
    [System.Runtime.InteropServices.TypeLibType((short)4304)]
    [System.Reflection.DefaultMember("Item")]
    public interface _CQueryObjects : System.Collections.IEnumerable {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809352)]
        void CloseDown();
        /// <summary>
        /// Count is declared as a method, not a property, so C# callers must write Count() with
        /// parentheses.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809355)]
        int Count();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809356)]
        void Init([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSessionContext);
        /// <summary>
        /// DispId 0 marks Item as the dispatch default member, which matches the DefaultMember
        /// attribute on the interface. vIndex is sent as a VARIANT, so the COM object decides which
        /// index types it accepts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        CQueryObject Item([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vIndex);
        /// <summary>
        /// DispId -4 is the standard dispatch ID for a COM enumerator, and FHidden keeps it out of
        /// type browsers. The custom marshaler wraps the returned COM enumerator as a managed
        /// IEnumerator.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(-4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }
}
