/*
 * Wraps a creatable COM class identified by its Guid, whose two calls go straight to the native
 * object.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
	
	[Guid("5858DBAA-4B9B-11D4-80B5-00B0D0119B1C")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public class CQueryFieldTreeClass : _CQueryFieldTree, CQueryFieldTree
	{
		// Methods
		[DispId(0x60070001)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void CloseDown();
		/// <summary>
		/// Init takes a session-context interface pointer, and no managed code checks it first.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(0x60070002)]
		public virtual extern void Init([MarshalAs(UnmanagedType.Interface)] [In] BBInterfaces.IBBSessionContext oSC);
	}
}
