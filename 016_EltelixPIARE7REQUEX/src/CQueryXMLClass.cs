/*
 * Wraps a creatable COM coclass that produces a CQueryObject from a DOM object or an XML string.
 * Init takes a session context and an optional preview flag, and CloseDown ends use of the object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("390B8C98-DC63-44C9-ACD2-D896D74B4499")]
public class CQueryXMLClass : _CQueryXML, CQueryXML {
    [DispId(1745027072)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern CQueryObject get_QueryObject(
        [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch), IDispatchConstant] ref object oDom,
        [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string sXML);

    [DispId(1610809348)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Init(
        [In, Out, MarshalAs(UnmanagedType.Interface)] ref global::Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC,
        [In, Out, Optional, DefaultParameterValue(false)] ref bool bPreview);

    [DispId(1610809349)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void CloseDown();
}
