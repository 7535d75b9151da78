/*
 * Wraps a creatable COM class, named by the CLSID in its Guid attribute, so managed code can
 * create it with new and call it through the interfaces it lists. Every member is an extern method
 * marked InternalCall and has no managed body, so the runtime forwards each call to the unmanaged
 * object. The class declares no fields, so any state these calls share is held by the unmanaged
 * object. Because ClassInterfaceType.None is set, no class interface is generated, and COM clients
 * reach the object only through the listed interfaces. Paired get_ and set_ methods marked
 * SpecialName act as property accessors; many take an int field constant as their index, and the
 * setter's last argument carries the new value.
 */
namespace Eltelix.PIA.RE7.REQUEX {
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("12f6504f-d7ef-11d2-bd27-00e0290e1347")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public partial class CSrch_crit_16dClass : _CSrch_crit_16d, CSrch_crit_16d, Eltelix.PIA.RE7.IObjectSafety.IObjectSafety, Eltelix.PIA.RE7.BBInterfaces.IBBDataObject, Eltelix.PIA.RE7.BBInterfaces.IBBMetaField, Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule, Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData {
        
        #region IObjectSafety
        /// <summary>
        /// Returns void, so any results come back only through the two ref int parameters; callers
        /// must pass variables, not constants or expressions.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([System.Runtime.InteropServices.In] int riid, [System.Runtime.InteropServices.In] ref int pdwSupportedOptions, [System.Runtime.InteropServices.In] ref int pdwEnabledOptions);
        
        /// <summary>
        /// Unlike the Get counterpart, all three arguments are passed by value, so nothing flows
        /// back to the caller; a failing HRESULT reaches managed code as a COMException.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([System.Runtime.InteropServices.In] int riid, [System.Runtime.InteropServices.In] int dwOptionsSetMask, [System.Runtime.InteropServices.In] int dwEnabledOptions);
        #endregion IObjectSafety

        #region IBBDataObject
        /// <summary>
        /// The C# default means a call with no argument passes false; a caller must pass true
        /// explicitly to get the other mode.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void QuickView([System.Runtime.InteropServices.In] bool bNonModal=false);
        
        /// <summary>
        /// The interface pointer comes back wrapped in a runtime callable wrapper, so calls on the
        /// result go to whatever unmanaged object the callee handed out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDeletionRule get_DeletionRules();
        
        /// <summary>
        /// Setter half of an indexed property: the first argument selects the field by its int
        /// constant, and the second is the new flag that get_FieldIsDirty reads for the same index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_FieldIsDirty([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] bool __MIDL_0646);
        
        /// <summary>
        /// Unlike the dirty flag, this property takes no field index, so one value covers the
        /// object as a whole; get_NotYetInDatabase reads it back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_NotYetInDatabase([System.Runtime.InteropServices.In] bool __MIDL_0649);
        
        /// <summary>
        /// Reads the per-field flag written by set_FieldIsDirty; passing an int that names no field
        /// leaves the outcome to the unmanaged object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_FieldIsDirty([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// No setter for this property is declared here, so managed code can only read it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_Initialized();
        
        /// <summary>
        /// Returns an IBBMetaField reference even though this class itself implements IBBMetaField.
        /// Metadata calls can therefore go either to this object or to the returned reference.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBMetaField get_MetaField();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_NotYetInDatabase();
        
        /// <summary>
        /// The BSTR result is converted by the marshaller into a new managed string; a null BSTR
        /// arrives as null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_OBJECTNAME();
        
        /// <summary>
        /// Hands back an IBBSpecificRule reference. This class also declares Count, Description and
        /// Valid from that interface; those take rule numbers rather than field constants.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBSpecificRule get_SpecificRules();
        
        /// <summary>
        /// One of only two string setters in the class, along with set_DisplayText; the value
        /// crosses as a BSTR, and a null string is passed as a null BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_Tag([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string __MIDL_0653);
        
        /// <summary>
        /// Reads back the value written by set_Tag; the result is converted from a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_Tag();
        
        /// <summary>
        /// Takes no arguments and returns void, so a failure reaches the caller only as an
        /// exception raised from a failing HRESULT. Otherwise, the caller must read the object's
        /// state afterwards to see what changed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Validate();
        
        /// <summary>
        /// An object-level flag with no field index and no setter, unlike the per-field
        /// get_FieldIsDirty and set_FieldIsDirty pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_Dirty();
        #endregion IBBDataObject

        #region IBBDataFields
        /// <summary>
        /// Writes one field's value as a VARIANT, converted according to the boxed value's runtime
        /// type; for example, an int arrives as VT_I4 and a string as VT_BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_Fields([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object __MIDL_0656);
        
        /// <summary>
        /// The VARIANT result is unboxed into a managed object whose type depends on the field, so
        /// callers must cast or convert it; an empty VARIANT comes back as null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern object get_Fields([System.Runtime.InteropServices.In] int lFieldConstant);
        #endregion IBBDataFields

        #region IBBMetaField
        /// <summary>
        /// A call on a CSrch_crit_16dClass reference binds to this public method. A call through an
        /// IBBSearchCriteriaData reference binds instead to the explicit implementation declared
        /// near the end of the class.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseDown();
        
        /// <summary>
        /// Validates a single field selected by its int constant, whereas Validate takes no
        /// argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ValidateField([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// BeginFieldsTransaction, CommitFieldsTransaction and RollbackFieldsTransaction are three
        /// independent extern calls with no managed state between them. Nothing in this class
        /// checks that a Begin came before a Commit or Rollback.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void BeginFieldsTransaction();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CommitFieldsTransaction();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RollbackFieldsTransaction();
        
        /// <summary>
        /// Read-only flag with no argument; like the three transaction calls above it, its value
        /// comes entirely from the unmanaged object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_FieldsTransactionIsDirty();
        
        /// <summary>
        /// Accessor for a Count property; it is a separate COM call from the Count() method
        /// declared in the IBBSpecificRule region, and nothing here links their results.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_Count();
        
        /// <summary>
        /// Takes the same kind of int field constant as the other indexed accessors and returns a
        /// BSTR converted to a managed string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_DBFieldName([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// The default is a VARIANT, so its managed type can differ from field to field; an empty
        /// default comes back as null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern object get_DefaultValue([System.Runtime.InteropServices.In] int lFieldConstant);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_FieldIsForeignKey([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// The enum crosses as its underlying integer, so a value that EFormatDescriptors does not
        /// name still arrives as an enum holding that number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.EFormatDescriptors get_FormatDescriptor([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Returned as an int per field; this declaration carries no unit or upper bound.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_MaxFieldLength([System.Runtime.InteropServices.In] int lFieldConstant);

        /// <summary>
        /// Indexed by an EBBSpecialFields value instead of an int field constant; the int it
        /// returns has the same type as the field constants the other accessors take.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_SpecialFieldNumber([System.Runtime.InteropServices.In] Eltelix.PIA.RE7.BBInterfaces.EBBSpecialFields SpecialField);
        
        /// <summary>
        /// One of three table-number accessors; the others are get_StaticTableNumber and
        /// get_UserTableNumber. Each takes a field constant and returns an int through its own COM
        /// call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_TableNumber([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// get_Name, get_DBFieldName and get_DisplayText are three separate string accessors per
        /// field. Only DisplayText has a setter, so this value is read-only from managed code.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_Name([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// No setter is declared here, unlike UserRequired, which has both halves.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_Required([System.Runtime.InteropServices.In] int lFieldConstant);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UpdateIfNotDirty([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Maps a BSTR to an int of the same type as lFieldConstant. What happens when the name
        /// matches nothing is decided inside the unmanaged object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int FieldNumberFromName([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sName);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_StaticTableNumber([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Read half of the UserRequired pair; set_UserRequired writes the flag for the same field
        /// constant.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UserRequired([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// The field constant comes first, and the new flag comes last.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_UserRequired([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] bool __MIDL_0690);
        
        /// <summary>
        /// Read half of the UserHidden pair, indexed by field constant.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UserHidden([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Writes the UserHidden flag for one field; the value is the last argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_UserHidden([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] bool __MIDL_0692);
        
        /// <summary>
        /// Read half of the UserLookup pair, indexed by field constant.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UserLookup([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Writes the UserLookup flag for one field; the value is the last argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_UserLookup([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] bool __MIDL_0694);
        
        /// <summary>
        /// Read half of the one writable per-field string property in the class.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_DisplayText([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// The field constant comes first, and the new text, passed as a BSTR, comes last.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_DisplayText([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string __MIDL_0696);
        
        /// <summary>
        /// Takes no arguments and returns void, like Validate, so failure can only surface as an
        /// exception from a failing HRESULT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        #endregion IBBMetaField

        #region REQUEX_Criteria
        /// <summary>
        /// Third table-number accessor, again keyed by field constant and returning an int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_UserTableNumber([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// get_UserCanEdit, get_ReadOnly and get_UserCanEditProperty are separate per-field
        /// queries; nothing in this class combines them into one answer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UserCanEdit([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Object-level string with no index; the BSTR is converted to a managed string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_DBTableName();
        
        /// <summary>
        /// Per-field read-only flag with no setter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ReadOnly([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Object-level BSTR with no setter, like get_DBTableName and get_OBJECTNAME.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern string get_MetaObjectName();
        
        /// <summary>
        /// The minimum and maximum come from two separate calls, each returning an int. A bound
        /// outside the Int32 range cannot be expressed through these accessors.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_MinNumericValue([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Pairs with get_MinNumericValue for the same field constant.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern int get_MaxNumericValue([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// The only accessor that takes two index arguments: a field constant plus an
        /// EBBFieldProperties value selecting which property is asked about.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_UserCanEditProperty([System.Runtime.InteropServices.In] int lFieldConstant, [System.Runtime.InteropServices.In] Eltelix.PIA.RE7.BBInterfaces.EBBFieldProperties eFieldProperty);
        
        /// <summary>
        /// Per-field flag with no setter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ValidForSystem([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Per-field flag with no setter, read by its own COM call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern bool get_ValidForObjectState([System.Runtime.InteropServices.In] int lFieldConstant);
        
        /// <summary>
        /// Returns a bbMetaObjects enum value; as with other enums, a number it does not name still
        /// comes through.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.bbMetaObjects get_MetaObjectID();
        #endregion REQUEX_Criteria

        #region IBBSpecificRule
        /// <summary>
        /// Declared as a plain method without SpecialName, so it is called as Count(), unlike the
        /// get_Count property accessor in the metadata region.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int Count();
        
        /// <summary>
        /// Takes a rule number, not a field constant, and returns a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Description([System.Runtime.InteropServices.In] int lRuleNumber);
        
        /// <summary>
        /// Returns the validity flag and also writes lInvalidField back, since the parameter is
        /// marked both In and Out. Callers should read the variable after the call; the Optional
        /// attribute lets COM callers omit it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool Valid([System.Runtime.InteropServices.In] int lRuleNumber, [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Optional] ref int lInvalidField);
        #endregion IBBSpecificRule

        #region IBBSearchCriteriaData
        /// <summary>
        /// Explicit implementation, so it is not public. Only
        /// ((IBBSearchCriteriaData)obj).CloseDown() reaches it, while obj.CloseDown() reaches the
        /// public method in the metadata region.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void Eltelix.PIA.RE7.BBInterfaces.IBBSearchCriteriaData.CloseDown() ;
        
        /// <summary>
        /// Returns an IBBDataObject reference, although this class itself also implements
        /// IBBDataObject.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.SpecialName()]
        public virtual extern Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_DataObject();
        
        /// <summary>
        /// oSQL is marshalled as an IDispatch pointer in both directions, so the callee may replace
        /// the caller's reference. Callers should use the variable's value after the call rather
        /// than a copy taken before.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AddCriteria([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object oSQL);
        
        /// <summary>
        /// Both interface arguments are ref and marked In and Out, so after the call the caller's
        /// oSC and oSearch variables may refer to different objects from those passed in.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Init([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext oSC, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSearchScreen oSearch);
        
        /// <summary>
        /// Takes no arguments and returns void; it is the last of the search-criteria calls, and
        /// like the others its effect lives entirely in the unmanaged object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ResetCriteria();
        #endregion IBBSearchCriteriaData
    }
}
