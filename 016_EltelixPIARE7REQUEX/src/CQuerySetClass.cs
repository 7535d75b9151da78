/*
 * Wraps a creatable COM coclass, identified by the Guid below, whose members have no managed
 * bodies, so every call is handed by the runtime to the COM object. The members set up and tear
 * down the object, take the SQL pieces, open and step through a result, and read each field's
 * value and type by an index. It also implements IObjectSafety. Nothing in these declarations
 * enforces a call order; any order that is needed is up to the COM object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("259AD382-ABF2-11D2-BD01-00E0290E1347")]
public class CQuerySetClass : _CQuerySet, CQuerySet, global::Eltelix.PIA.RE7.IObjectSafety.IObjectSafety {
    [DispId(1610809351)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void CloseDown();

    [DispId(1610809352)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref global::Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC);

    [DispId(1610809353)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void MoveNext();

    [DispId(1610809354)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int NumberOfRecords();

    [DispId(1610809355)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void OpenQuerySet();

    [DispId(1745027075)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.Struct)]
    public virtual extern object get_FieldValue([In, MarshalAs(UnmanagedType.Struct)] object Index);

    [DispId(1745027074)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern bbQuerySetFieldTypes get_FieldType([In, MarshalAs(UnmanagedType.Struct)] object Index);

    [DispId(1610809358)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void SetSqlComponents(
        [In, MarshalAs(UnmanagedType.Interface)] CQueryHeader oQHeader,
        [In, MarshalAs(UnmanagedType.Interface)] CSqlStmt oSQL);

    /// <summary>
    /// This and SetInterfaceSafetyOptions belong to IObjectSafety and, unlike the query-set members
    /// above, carry no DispId attribute.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
}
