namespace Eltelix.PIA.RE7.REQUEX;

using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.PIA.RE7.IObjectSafety;
using VBA;


/// <summary>
/// Class CSrch_Crit_35dClass
/// </summary>

[ComImport]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("338A84D1-7956-4AA0-ADA4-34A8F06E6184")]
public partial class CSrch_Crit_35dClass : _CSrch_Crit_35d,  CSrch_Crit_35d, IObjectSafety, BBInterfaces.IBBSearchCriteriaData, BBInterfaces.IBBDataObject, BBInterfaces.IBBMetaField, BBInterfaces.IBBSpecificRule
{
  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void CloseDown();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Interface)]
  public virtual extern BBInterfaces.IBBDataObject get_DataObject();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void AddCriteria([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object oSQL);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Init([In][Out][MarshalAs(UnmanagedType.Interface)] ref BBInterfaces.IBBSessionContext oSC, [In][Out][MarshalAs(UnmanagedType.Interface)] ref BBInterfaces.IBBSearchScreen oSearch);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void ResetCriteria();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void QuickView([In][Optional][DefaultParameterValue(false)] bool bNonModal);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Interface)]
  public virtual extern BBInterfaces.IBBDeletionRule get_DeletionRules();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_FieldIsDirty([In] int lFieldConstant, [In] bool __MIDL_0646);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_NotYetInDatabase([In] bool __MIDL_0649);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_FieldIsDirty([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_Initialized();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Interface)]
  public virtual extern BBInterfaces.IBBMetaField get_MetaField();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_NotYetInDatabase();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_OBJECTNAME();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Interface)]
  public virtual extern BBInterfaces.IBBSpecificRule get_SpecificRules();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_Tag([In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0653);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_Tag();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Validate();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_Dirty();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_Fields([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.Struct)] object __MIDL_0656);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Struct)]
  public virtual extern object get_Fields([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  extern void BBInterfaces.IBBDataObject.CloseDown();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void ValidateField([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void BeginFieldsTransaction();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void CommitFieldsTransaction();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void RollbackFieldsTransaction();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_FieldsTransactionIsDirty();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_Count();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_DBFieldName([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.Struct)]
  public virtual extern object get_DefaultValue([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_FieldIsForeignKey([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern EFormatDescriptors get_FormatDescriptor([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_MaxFieldLength([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_SpecialFieldNumber([In] EBBSpecialFields SpecialField);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_TableNumber([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_Name([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_Required([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UpdateIfNotDirty([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int FieldNumberFromName([In][MarshalAs(UnmanagedType.BStr)] string sName);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_StaticTableNumber([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UserRequired([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_UserRequired([In] int lFieldConstant, [In] bool __MIDL_0690);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UserHidden([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_UserHidden([In] int lFieldConstant, [In] bool __MIDL_0692);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UserLookup([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_UserLookup([In] int lFieldConstant, [In] bool __MIDL_0694);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_DisplayText([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void set_DisplayText([In] int lFieldConstant, [In][MarshalAs(UnmanagedType.BStr)] string __MIDL_0696);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern void Save();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_UserTableNumber([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UserCanEdit([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_DBTableName();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_ReadOnly([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string get_MetaObjectName();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_MinNumericValue([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int get_MaxNumericValue([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_UserCanEditProperty([In] int lFieldConstant, [In] EBBFieldProperties eFieldProperty);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_ValidForSystem([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool get_ValidForObjectState([In] int lFieldConstant);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bbMetaObjects get_MetaObjectID();

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern int Count();

  [MethodImpl(MethodImplOptions.InternalCall)]
  [return: MarshalAs(UnmanagedType.BStr)]
  public virtual extern string Description([In] int lRuleNumber);

  [MethodImpl(MethodImplOptions.InternalCall)]
  public virtual extern bool Valid([In] int lRuleNumber, [In][Out][Optional] ref int lInvalidField);
}
