/*
 * Bridges a COM connection point to .NET UpdateStatus handlers. Each added handler gets its own
 * sink advised on the connection point, and removing the handler unadvises that sink. The
 * connection point is looked up on the first add and released when the last sink is removed, so a
 * later add looks it up again. Add and remove both lock on the instance.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Threading;

namespace Eltelix.PIA.RE7.REQUEX;

internal sealed partial class __CStaticQ_EventProvider : __CStaticQ_Event, IDisposable
{
	private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

	private ArrayList m_aEventSinkHelpers;

	private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

	private void Init()
	{
		System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
		// This builds the fixed IID of the event interface whose connection point is requested.
		Guid riid = new Guid(new byte[16]
		{
			96, 219, 88, 88, 155, 75, 212, 17, 128, 181,
			0, 176, 208, 17, 155, 28
		});
		m_ConnectionPointContainer.FindConnectionPoint(ref riid, out pCP);
		m_ConnectionPoint = pCP;
		m_aEventSinkHelpers = new ArrayList();
	}

	public void add_UpdateStatus(__CStaticQ_UpdateStatusEventHandler x)
	{
		Monitor.Enter(this);
		try
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}
			__CStaticQ_SinkHelper sinkHelper = new __CStaticQ_SinkHelper();
			// Advise returns a cookie that Unadvise needs later. The delegate is stored after
			// Advise, but the sink ignores events while its delegate is still null.
			m_ConnectionPoint.Advise(sinkHelper, out var pdwCookie);
			sinkHelper.m_dwCookie = pdwCookie;
			sinkHelper.m_UpdateStatusDelegate = x;
			m_aEventSinkHelpers.Add(sinkHelper);
		}
		finally
		{
			Monitor.Exit(this);
		}
	}

	public void remove_UpdateStatus(__CStaticQ_UpdateStatusEventHandler x)
	{
		Monitor.Enter(this);
		try
		{
			if (m_aEventSinkHelpers == null)
			{
				return;
			}
			int count = m_aEventSinkHelpers.Count;
			int index = 0;
			if (0 >= count)
			{
				return;
			}
			do
			{
				__CStaticQ_SinkHelper sinkHelper = (__CStaticQ_SinkHelper)m_aEventSinkHelpers[index];
				// Only the first sink whose delegate Equals x is removed, so a handler that was
				// added twice must be removed twice.
				if (sinkHelper.m_UpdateStatusDelegate != null && sinkHelper.m_UpdateStatusDelegate.Equals(x))
				{
					m_aEventSinkHelpers.RemoveAt(index);
					m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
					// count was read before RemoveAt, so a count of 1 means the list is now empty;
					// with a count of 2, the connection point stays.
					if (count <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
				index++;
			}
			while (index < count);
		}
		finally
		{
			Monitor.Exit(this);
		}
	}

	public __CStaticQ_EventProvider(object cp)
	{
		m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)cp;
	}

	public void Dispose()
	{
		ReleaseSinks();
		GC.SuppressFinalize(this);
	}
}
