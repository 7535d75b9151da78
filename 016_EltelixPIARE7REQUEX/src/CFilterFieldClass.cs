/*
 * Exposes a COM filter-field object to .NET: every member is an extern stub marked InternalCall,
 * so the runtime forwards each call to the COM object that the Guid attribute names, and no logic
 * runs in C#. Members fall into three groups: accessor pairs for the field's prompt and
 * parenthesis settings, methods that build clause strings and manage the field's value list, and
 * per-field data-security queries keyed by an integer constant. Strings cross the boundary as
 * BSTRs and value lists as SAFEARRAYs of VARIANT, so any type passed in must be one that can be
 * marshaled to a VARIANT.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("A6FF2F8E-33B1-11D2-BCA2-00E0290E1347"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class CFilterFieldClass : _CFilterField, CFilterField, _IBBPropEnumerator, Eltelix.PIA.RE7.BBInterfaces.IBBFilterField, _IBBQueryField, Eltelix.PIA.RE7.BBInterfaces.IBBDataSecurity
    {
        /// <summary>
        /// The set_ and get_ methods for AskOpAnswer share one DispId, so late-bound callers see
        /// them as a single property. Because they are declared here as plain methods, C# code
        /// calls them by name. The setter takes its value by ref, so the caller must pass a
        /// variable, not a literal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030034)]
        public virtual extern void set_AskOpAnswer([In, Out] ref int p0);
        [SpecialName, DispId(0x68030034), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_AskOpAnswer();
        /// <summary>
        /// CannotAsk follows the same pattern. It has its own DispId, and its setter is by ref with
        /// In and Out, so the COM side is able to write back into the caller's variable.
        /// </summary>
        [SpecialName, DispId(0x68030033), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_CannotAsk([In, Out] ref bool p0);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030033)]
        public virtual extern bool get_CannotAsk();
        /// <summary>
        /// The AskID getter returns a BSTR that is marshaled to a new .NET string. The setter
        /// marshals the string both ways through its by-ref parameter.
        /// </summary>
        [DispId(0x68030032), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_AskID();
        [SpecialName, DispId(0x68030032), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_AskID([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
        [SpecialName, DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_AddExtraParenR();
        [SpecialName, DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_AddExtraParenR([In, Out] ref bool p0);
        /// <summary>
        /// The left and right paren flags use separate DispIds. Changing one of them through its
        /// setter leaves the other untouched on the .NET side.
        /// </summary>
        [DispId(0x6803002f), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_AddExtraParenL();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6803002f), SpecialName]
        public virtual extern void set_AddExtraParenL([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003004a)]
        public virtual extern bool CriteriaSelected();
        [DispId(0x6003004b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string AssignAskIDIfNone();
        [DispId(0x6003004c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int RunTimeOp();
        [SpecialName, DispId(0x6803001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_SummaryInstance();
        [DispId(0x6803001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_SummaryInstance([In, Out] ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003004e)]
        public virtual extern bool FieldNeedsQuotes();
        /// <summary>
        /// Both flags are C# optional parameters defaulting to false, so get_FriendlyClause() sends
        /// false, false to the COM method.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)][SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030015)]
        public virtual extern string get_FriendlyClause([In] bool NoIncludeName = false, [In] bool bUseAskOp = false);
        [return: MarshalAs(UnmanagedType.BStr)][DispId(0x60030051), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string TranslateDateComboItemData([In] int l);
        /// <summary>
        /// Only bFriendly is required. The three trailing flags default to false when they are
        /// omitted, as in UIString(true), which sends true, false, false, false.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)][DispId(0x60030052), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string UIString([In] bool bFriendly, [In] bool validateCompare = false, [In] bool bFirst = false, [In] bool bUseAskOp = false);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030053)]
        public virtual extern int ValuesCount();
        [return: MarshalAs(UnmanagedType.BStr)][SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6803000e)]
        public virtual extern string get_WhereFieldNameToUse([In] bool bUseStoredsummary);
        /// <summary>
        /// Because of params, AddValues(1, "x") packs both arguments into one object[] that is
        /// marshaled as a SAFEARRAY of VARIANT. Passing null as the sole argument sends a null
        /// array rather than one null element.
        /// </summary>
        [DispId(0x60030054), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AddValues([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_VARIANT), In, Out] params object[] vals);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030055)]
        public virtual extern void ClearValues();
        /// <summary>
        /// The frmMain argument must be a COM-dispatchable object, since it is marshaled as
        /// IDispatch. As a by-ref argument, the caller's reference may be replaced on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030057)]
        public virtual extern bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        /// <summary>
        /// When bUseStoredsummary is left out, false is sent.
        /// </summary>
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_FilterClause([In] bool bUseStoredsummary = false);
        [return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003005c)]
        public virtual extern string DebugDescription();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003005e)]
        public virtual extern int GetValidCondTest();
        /// <summary>
        /// From here to the end, the members carry no DispId attribute. They implement the
        /// property-enumerator and data-security interfaces listed on the class, and calls on them
        /// are resolved through those interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearExposedProps();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void EnumProps();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string BuildTranslatedName([In] int lVal);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_SpecificID();
        /// <summary>
        /// The setter's parameter name is kept as it appears. Like the other setters, it is by ref
        /// and needs a variable argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_SpecificID([In, Out] ref int __MIDL_1807);
        [return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string ProductIs();
        /// <summary>
        /// Each data-security member takes the same lFieldConstant argument to select which field
        /// the encryption or masking answer applies to. The same constant has to be passed
        /// consistently across these calls.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.EBBEncryptionMethods get_EncryptionMethod([In] int lFieldConstant);
        [return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern string get_MaskExpression([In] int lFieldConstant);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_MaskCharacter([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern int get_UnmaskedCharacterCount([In] int lFieldConstant);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.EBBUnmaskedCharacterPosition get_UnmaskedCharacterPosition([In] int lFieldConstant);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_MaskField([In] int lFieldConstant);
    }
}
