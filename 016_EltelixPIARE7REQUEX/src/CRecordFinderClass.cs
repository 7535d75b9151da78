/*
 * Declares a creatable COM record finder. Its options are set through properties, Search runs the
 * lookup and returns a bool, and the outcome is read through getter-only properties such as
 * RecordId, RecordName and DuplicatesFound. NoUI, IncludeNonConstituent, LeaveInactiveConstituent
 * and ForceSearchForSingleRecord have setters only, so a caller that needs those values later must
 * keep its own copy. No member has a managed body, so every property access and call crosses into
 * the COM object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX;

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("CB1A1995-6DA8-11D2-BCDE-00E0290E1347")]
public class CRecordFinderClass : _CRecordFinder, CRecordFinder, IBBRecordFinder {
    /// <summary>
    /// Read-write. Both accessors go to the COM object, so reading it returns the object's current
    /// value rather than a cached one.
    /// </summary>
    public virtual extern RecordFinderLimits LimitFlags { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

    public virtual extern int RecordId {
        // Read-only, and marshalled as a 32-bit integer.
        [return: MarshalAs(UnmanagedType.I4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern bool Search([In, MarshalAs(UnmanagedType.BStr)] string sDataEntryName);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref global::Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void CloseDown();

    public virtual extern string RecordName {
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    public virtual extern string ConstituentID {
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    public virtual extern bbDataEntryFormatType DataEntryFormatType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }

    public virtual extern bool PromptIfNoMatch {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    public virtual extern string DataEntryName {
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    public virtual extern bbKeyIndicator RecordKeyIndicator { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }

    /// <summary>
    /// Takes one int per call, so excluding several IDs needs one call each. ExcludeIDsClear below
    /// takes no arguments.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void ExcludeIDsADD([In] int lID);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void ExcludeIDsClear();

    public virtual extern bool AllowAddNew {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    public virtual extern bbSearchScreenOption SelectedOption {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    /// <summary>
    /// Write-only: there is no getter, so the value cannot be read back through this wrapper.
    /// </summary>
    public virtual extern bool NoUI {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    public virtual extern bool DuplicatesFound {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
    }

    public virtual extern string LastName {
        // FHidden hides this getter, and FirstName below, from type browsers, but both remain
        // callable like any other property.
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        get;
    }

    public virtual extern string FirstName {
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        get;
    }

    /// <summary>
    /// Like NoUI, this property, LeaveInactiveConstituent and ForceSearchForSingleRecord are
    /// write-only.
    /// </summary>
    public virtual extern bool IncludeNonConstituent {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    public virtual extern bool LeaveInactiveConstituent {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    /// <summary>
    /// Unlike the neighbouring flags, this option has both a getter and a setter, so its value can
    /// be read back.
    /// </summary>
    public virtual extern bool ForceSearchForEmptyString {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }

    public virtual extern bool ForceSearchForSingleRecord {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        set;
    }
}
