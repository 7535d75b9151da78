/*
 * Exposes a creatable COM query-criteria object with four operations: initialising from a session
 * context, generating a query id for a query type, saving under a new id and closing down. Each is
 * an extern stub that the runtime forwards to the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("DD276176-99B9-11D2-BCFA-00E0290E1347"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CQRepCriteriaClass : _CQRepCriteria, CQRepCriteria
    {
        /// <summary>
        /// The old query id goes in by value, and the id the COM side reports for the saved copy
        /// comes back as the int result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030004)]
        public virtual extern int SaveAsAndGetNewID([In] int lOldQueryID);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030005)]
        public virtual extern void CloseDown();
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GenerateQueryID([In] Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes lQtype);
        /// <summary>
        /// The session context is passed by ref as an interface pointer, so the COM object could
        /// swap the caller's reference during the call.
        /// </summary>
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC);
    }
}
