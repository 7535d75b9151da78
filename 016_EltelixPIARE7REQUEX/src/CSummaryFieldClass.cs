/*
 * Wraps a COM object identified by the class GUID, forwarding each extern method to the COM
 * implementation and giving DispIds for late-bound callers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport]
    [Guid("A6FF2F92-33B1-11D2-BCA2-00E0290E1347")]
    [ClassInterface(ClassInterfaceType.None)]
    public class CSummaryFieldClass : _CSummaryField, CSummaryField, _IBBPropEnumerator
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809358)]
        public virtual extern bool PromptApplyCriteria([In][Out] ref bool bApply);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027077)]
        public virtual extern int get_QFieldID();
        /// <summary>
        /// This setter shares its DispId with get_QFieldID, which makes the two the put and get
        /// halves of one dispatch property; the value is passed by reference, so the COM object can
        /// change the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027077)]
        public virtual extern void set_QFieldID([In][Out] ref int lQFieldID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearExposedProps();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EnumProps();
    }
}
