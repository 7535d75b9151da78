/*
 * Declares a managed class that stands for a COM object, identified by the GUID below. Creating it
 * with new asks COM to activate that class. Every member is an extern InternalCall stub whose body
 * the runtime supplies by forwarding the call to the COM object, so no logic or state lives here.
 * The query ID, the flags and the address data object are held by the COM object, and the get_ and
 * set_ members read and write them there. Callers can reach members through this class or through
 * any of the four implemented interfaces.
 */
namespace Eltelix.PIA.RE7.REQUEX
{
	[global::System.Runtime.InteropServices.ComImport]
	[global::System.Runtime.InteropServices.Guid("F085B5D3-68EF-11D2-BCDB-00E0290E1347")]
	[global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
	public partial class CQueryHeaderClass : global::Eltelix.PIA.RE7.BBInterfaces.IBBQueryHeader, global::Eltelix.PIA.RE7.REQUEX._CQueryHeader, global::Eltelix.PIA.RE7.REQUEX.CQueryHeader, global::Eltelix.PIA.RE7.REQUEX._IBBPropEnumerator
	{
		/// <summary>
		/// lNewID is passed by value and marked In only, so nothing is copied back. The DispId lets
		/// late-bound IDispatch callers reach the same entry point as this early-bound call.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809365)]
		public virtual extern void SetSelectFromQueryID([global::System.Runtime.InteropServices.In] int lNewID);
		/// <summary>
		/// Both flags are optional and become false when omitted. They are In and Out ref
		/// parameters, so the COM side can write new values back into the caller's variables. Pass
		/// variables whose later contents may change, not values you rely on afterwards. The bool
		/// result is whatever the COM method returns.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809373)]
		public virtual extern bool LoadFromDB([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bDontLoadUserInfo, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bDontLoadPrefs);
		/// <summary>
		/// This takes no arguments, so whatever it acts on must already be set on the object
		/// through the other members before the call.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809377)]
		public virtual extern void SaveAsToDB();
		/// <summary>
		/// Like SaveAsToDB this is argument-free and has its own DispId. Which of the two to call
		/// is decided by the caller, not by this wrapper.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809379)]
		public virtual extern void SaveToDB();
		/// <summary>
		/// bNoUI is by value and defaults to false. sDateformat defaults to the literal "m/d/yyyy"
		/// when omitted and is marshalled as a BSTR. Because it is In and Out, the caller's string
		/// may come back replaced.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809383)]
		public virtual extern void UpdateLastRunInfo([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue(false)] bool bNoUI, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue("m/d/yyyy")][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDateformat);
		/// <summary>
		/// When omitted, lProcessOption becomes the enum value cast from -1. With
		/// IDispatchConstant, an omitted oSQL is passed as a null dispatch reference. Both are In
		/// and Out refs, so either may be rewritten by the COM side. The result is marshalled back
		/// as a COM interface pointer.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispIdAttribute(1610809385)]
		[return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern global::Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance QueryControlReport([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.DefaultParameterValue((global::Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions)(-1))] ref global::Eltelix.PIA.RE7.BBInterfaces.EReR_ProcessOptions lProcessOption, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.Optional, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface), global::System.Runtime.CompilerServices.IDispatchConstant] ref global::Eltelix.PIA.RE7.REQUEX.CSqlStmt oSQL);
		/// <summary>
		/// Unlike the members above, this and EnumProps carry no DispId in this declaration. Both
		/// take no arguments and return nothing.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern void ClearExposedProps();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern void EnumProps();
		/// <summary>
		/// SpecialName marks get_FromQueue and set_FromQueue as the accessor pair of one bool value
		/// stored in the COM object.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern bool get_FromQueue();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_FromQueue([global::System.Runtime.InteropServices.In] bool __MIDL_1067);
		/// <summary>
		/// The getter returns a BSTR converted to a managed string.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		[return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
		public virtual extern string get_MacroName();
		/// <summary>
		/// The string is passed by ref but marked In only, so the caller's variable is not updated
		/// by the call.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_MacroName([global::System.Runtime.InteropServices.In][global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string __MIDL_1069);
		/// <summary>
		/// This is an explicit interface implementation, so QueryID is reachable only through a
		/// reference typed as IBBQueryHeader, not through a CQueryHeaderClass variable.
		/// </summary>
		extern int global::Eltelix.PIA.RE7.BBInterfaces.IBBQueryHeader.QueryID
		{
			[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			get;
			[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			[param: global::System.Runtime.InteropServices.In]
			set;
		}
		/// <summary>
		/// This and the next three getter and setter pairs each read or write one bool kept by the
		/// COM object. Each setter takes its value by value, In only.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern bool get_DeceasedConstituents();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_DeceasedConstituents([global::System.Runtime.InteropServices.In] bool __MIDL_1073);
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern bool get_InactiveConstituents();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_InactiveConstituents([global::System.Runtime.InteropServices.In] bool __MIDL_1075);
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern bool get_NovalidAddr();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_NovalidAddr([global::System.Runtime.InteropServices.In] bool __MIDL_1077);
		/// <summary>
		/// The getter hands back the COM object's data object as an interface pointer, or whatever
		/// the COM side returns if none is set.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		[return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern global::Eltelix.PIA.RE7.BBInterfaces.IBBDataObject get_AddressDataObject();
		/// <summary>
		/// Unlike the bool setters, this one takes the data object as an In and Out ref, so after
		/// the call the caller's reference may point to a different object.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_AddressDataObject([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::Eltelix.PIA.RE7.BBInterfaces.IBBDataObject __MIDL_1079);
		/// <summary>
		/// This bool is read and written like the other flags. It is kept separate from the
		/// AddressDataObject pair, which holds the data object itself.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern bool get_AutoCreateAddressDataObject();
		[global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.CompilerServices.SpecialName]
		public virtual extern void set_AutoCreateAddressDataObject([global::System.Runtime.InteropServices.In] bool __MIDL_1081);
	}
}
