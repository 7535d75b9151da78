/*
 * Forwards object-change notifications to a COM listener object. The two methods carry the
 * listener interface's signatures: one takes a data object and the other a meta field, each with
 * an event code and object-type code. Both stub bodies run in the COM object.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("5858DC37-4B9B-11D4-80B5-00B0D0119B1C")]
    public class CMetaCacheMonitorClass : _CMetaCacheMonitor, CMetaCacheMonitor, Eltelix.PIA.RE7.BBInterfaces.IBBObjectListener
    {
        /// <summary>
        /// bCancel is by ref with In and Out, so a value the COM side assigns is copied back into
        /// the caller's variable after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ObjectEvent([In] Eltelix.PIA.RE7.BBInterfaces.bbObjectEvents lObjectEvent, [In] Eltelix.PIA.RE7.BBInterfaces.bbDataObjConstants lObjectType, [In, MarshalAs(UnmanagedType.Interface)] Eltelix.PIA.RE7.BBInterfaces.IBBDataObject oDataObject, [In, Out] ref bool bCancel);
        /// <summary>
        /// This has the same shape as ObjectEvent, but the object argument is a meta field and the
        /// type code is drawn from the meta-object enumeration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void MetaObjectEvent([In] Eltelix.PIA.RE7.BBInterfaces.bbObjectEvents lObjectEvent, [In] Eltelix.PIA.RE7.BBInterfaces.bbMetaObjects lObjectType, [In, MarshalAs(UnmanagedType.Interface)] Eltelix.PIA.RE7.BBInterfaces.IBBMetaField oMetaObject, [In, Out] ref bool bCancel);
    }
}
