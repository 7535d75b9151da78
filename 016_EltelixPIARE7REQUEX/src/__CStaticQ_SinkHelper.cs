/*
 * Receives UpdateStatus events and forwards each one to its stored delegate. PerBarValue and
 * bCancelled are passed by reference, so the handler's changes flow back to the caller, and with
 * no delegate the event does nothing.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[TypeLibType(TypeLibTypeFlags.FHidden)]
[ClassInterface(ClassInterfaceType.None)]
public sealed class __CStaticQ_SinkHelper : __CStaticQ
{
	public __CStaticQ_UpdateStatusEventHandler m_UpdateStatusDelegate;

	public int m_dwCookie;

	public void UpdateStatus(int NumRecsWritten, int ElapsedMS, ref int PerBarValue, ref bool bCancelled)
	{
		if (m_UpdateStatusDelegate != null)
		{
			m_UpdateStatusDelegate(NumRecsWritten, ElapsedMS, ref PerBarValue, ref bCancelled);
		}
	}

	internal __CStaticQ_SinkHelper()
	{
		m_dwCookie = 0;
		m_UpdateStatusDelegate = null;
	}
}
