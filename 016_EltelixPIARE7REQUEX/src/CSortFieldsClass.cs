/*
 * Declares a managed wrapper for a COM class, so its extern members have no C# bodies and each
 * call goes to the COM object registered under the class Guid. The members clear, append, add and
 * index CSortField objects that live on the COM side.
 */
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[ClassInterface(ClassInterfaceType.None)]
[Guid("A6FF2F9C-33B1-11D2-BCA2-00E0290E1347")]
public class CSortFieldsClass :
    _CSortFields,
    CSortFields,
    _IBBPropEnumerator
{
    [DispId(1610809350)]
    public extern virtual void Clear();

    [DispId(1610809351)]
    public extern virtual void ClenseForView();

    [DispId(1610809352)]
    public extern virtual void Append([In]
        [Out]
        [MarshalAs(UnmanagedType.Interface)]
        ref CSortField sf);

    [DispId(1610809353)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public extern virtual CSortField add(
        [In] int lFieldID,
        [In] int iHowToSort = 1,
        [In] int iBefore = 0);

    [DispId(1610809355)]
    public extern virtual int Count();

    [DispId(1610809356)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public extern virtual CSortField Item(
        [In] [MarshalAs(UnmanagedType.Struct)] object Index);

    public extern virtual void ClearExposedProps();

    public extern virtual void EnumProps();
}
