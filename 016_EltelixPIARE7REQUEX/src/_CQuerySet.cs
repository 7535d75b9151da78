/*
 * Declares the interface of a COM query-set object so .NET code can call it. Every member is
 * supplied by the runtime and forwards to the COM object, so no managed logic runs here. A caller
 * passes a session context to Init and gives a query header and an SQL statement to
 * SetSqlComponents. It then uses OpenQuerySet, NumberOfRecords, MoveNext and the field accessors.
 * Any required order among these calls is enforced, if at all, by the COM implementation.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;
    using Eltelix.PIA.RE7.BBInterfaces;

    [Guid("5858DB39-4B9B-11D4-80B5-00B0D0119B1C")]
    [ComImport]
    [TypeLibType((short) 0x10d0)]
    public interface _CQuerySet
    {
        [DispId(0x60030007)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CloseDown();
        [DispId(0x60030008)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref IBBSessionContext oSC);
        [DispId(0x60030009)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveNext();
        [DispId(0x6003000a)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int NumberOfRecords();
        [DispId(0x6003000b)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OpenQuerySet();
        [DispId(0x68030003)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_FieldValue([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(0x68030002)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bbQuerySetFieldTypes get_FieldType([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(0x6003000e)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetSqlComponents([In, MarshalAs(UnmanagedType.Interface)] CQueryHeader oQHeader, [In, MarshalAs(UnmanagedType.Interface)] CSqlStmt oSQL);
    }
}
