/*
 * Declares the COM dispatch interface of one filter field in a query. It has get and set pairs for
 * ask settings, extra parentheses and a summary instance, and methods that build clause text,
 * manage a list of values and prompt the user. Each property is a get_ and set_ method pair
 * sharing one dispatch id, and each setter takes the new value by reference as RHS. Strings cross
 * as BSTRs. Clause text comes from get_FilterClause, get_FriendlyClause and UIString, whose
 * optional flags all default to false.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using Eltelix.PIA.RE7.BBInterfaces;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, Guid("5858DB29-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType((short) 4304)]
    public interface _CFilterField
    {
        /// <summary>
        /// The set_ and get_ pair share dispatch id 0x68030034. RHS is by reference, so the COM
        /// side could write back into the caller's variable.
        /// </summary>
        [DispId(0x68030034), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_AskOpAnswer([In, Out] ref int RHS);
        [DispId(0x68030034), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        int get_AskOpAnswer();
        [DispId(0x68030033), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_CannotAsk([In, Out] ref bool RHS);
        [DispId(0x68030033), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        bool get_CannotAsk();
        [DispId(0x68030032), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_AskID();
        /// <summary>
        /// The new AskID goes over as a BSTR passed by reference, like the other setters' values.
        /// </summary>
        [DispId(0x68030032), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_AskID([MarshalAs(UnmanagedType.BStr), In, Out] ref string RHS);
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        bool get_AddExtraParenR();
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_AddExtraParenR([In, Out] ref bool RHS);
        [DispId(0x6803002f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        bool get_AddExtraParenL();
        [DispId(0x6803002f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_AddExtraParenL([In, Out] ref bool RHS);
        [DispId(0x6003004a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool CriteriaSelected();
        [DispId(0x6003004b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string AssignAskIDIfNone();
        [DispId(0x6003004c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int RunTimeOp();
        /// <summary>
        /// SummaryInstance follows the same pattern: an int read by get_ and written by set_
        /// through a by-reference RHS.
        /// </summary>
        [DispId(0x6803001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        int get_SummaryInstance();
        [DispId(0x6803001d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_SummaryInstance([In, Out] ref int RHS);
        [DispId(0x6003004e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool FieldNeedsQuotes();
        /// <summary>
        /// get_FriendlyClause takes arguments, so it is a parameterised property getter. Both
        /// NoIncludeName and bUseAskOp are false when omitted.
        /// </summary>
        [DispId(0x68030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_FriendlyClause([In] bool NoIncludeName = false, [In] bool bUseAskOp = false);
        [DispId(0x60030051), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string TranslateDateComboItemData([In] int l);
        /// <summary>
        /// Only bFriendly is required. validateCompare, bFirst and bUseAskOp default to false, so
        /// UIString(true) equals UIString(true, false, false, false).
        /// </summary>
        [DispId(0x60030052), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string UIString([In] bool bFriendly, [In] bool validateCompare = false, [In] bool bFirst = false, [In] bool bUseAskOp = false);
        [DispId(0x60030053), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int ValuesCount();
        /// <summary>
        /// Unlike get_FilterClause, bUseStoredsummary has no default here and must always be
        /// supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6803000e), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_WhereFieldNameToUse([In] bool bUseStoredsummary);
        /// <summary>
        /// params lets callers list values one by one, for example AddValues(1, "x"). They reach
        /// the COM side as one array marked in and out, so its contents may change.
        /// </summary>
        [DispId(0x60030054), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddValues([In, Out] params object[] vals);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030055)]
        void ClearValues();
        /// <summary>
        /// frmMain is marshalled as an IDispatch by reference, so any object that supports dispatch
        /// can be passed, and the COM side may replace it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030057)]
        bool Prompt([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object frmMain);
        /// <summary>
        /// bUseStoredsummary is false when omitted, so get_FilterClause() and
        /// get_FilterClause(false) are the same call.
        /// </summary>
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_FilterClause([In] bool bUseStoredsummary = false);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003005c)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DebugDescription();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003005e)]
        int GetValidCondTest();
    }
}
