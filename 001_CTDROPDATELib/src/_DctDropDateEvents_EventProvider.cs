/*
 * Carries the control's calls on its source interface to .NET handlers. The runtime creates it with
 * the control object, as the ComEventInterface of _DctDropDateEvents_Event names it. The first
 * handler added finds the control's connection point for _DctDropDateEvents; each handler gets a
 * sink of its own, advised on that point with its cookie kept. Removing a handler unadvises its
 * sink, and the point is let go when no sink is left; Dispose unadvises them all.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace CTDROPDATELib
{
	internal sealed class _DctDropDateEvents_EventProvider : _DctDropDateEvents_Event, IDisposable
	{
		private IConnectionPointContainer m_ConnectionPointContainer;
		private IConnectionPoint m_ConnectionPoint;
		private ArrayList m_aEventSinkHelpers;

		public _DctDropDateEvents_EventProvider(object pointContainer)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)pointContainer;
		}

		private void Init()
		{
			Guid riid = typeof(_DctDropDateEvents).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out m_ConnectionPoint);
			m_aEventSinkHelpers = new ArrayList();
		}

		/// <summary>
		/// Advises a new sink, given its handler by set, on the connection point.
		/// </summary>
		private void Add(Action<_DctDropDateEvents_SinkHelper> set)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				_DctDropDateEvents_SinkHelper sink = new _DctDropDateEvents_SinkHelper();
				set(sink);
				m_ConnectionPoint.Advise(sink, out sink.m_dwCookie);
				m_aEventSinkHelpers.Add(sink);
			}
		}

		/// <summary>
		/// Unadvises the first sink whose handler, read by get, is the one given.
		/// </summary>
		private void Remove(Delegate handler, Func<_DctDropDateEvents_SinkHelper, Delegate> get)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers == null)
					return;
				foreach (_DctDropDateEvents_SinkHelper sink in m_aEventSinkHelpers)
				{
					Delegate d = get(sink);
					if (d != null && d.Equals(handler))
					{
						m_aEventSinkHelpers.Remove(sink);
						m_ConnectionPoint.Unadvise(sink.m_dwCookie);
						if (m_aEventSinkHelpers.Count == 0)
							Release();
						return;
					}
				}
			}
		}

		/// <summary>
		/// Lets the connection point go; a COM object is released at once.
		/// </summary>
		private void Release()
		{
			if (Marshal.IsComObject(m_ConnectionPoint))
				Marshal.ReleaseComObject(m_ConnectionPoint);
			m_ConnectionPoint = null;
			m_aEventSinkHelpers = null;
		}

		public void Dispose()
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_DctDropDateEvents_SinkHelper sink in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);
				Release();
			}
		}

		public event _DctDropDateEvents_ClickEventHandler Click
		{
			add { Add(sink => sink.m_ClickDelegate = value); }
			remove { Remove(value, sink => sink.m_ClickDelegate); }
		}

		public event _DctDropDateEvents_DblClickEventHandler DblClick
		{
			add { Add(sink => sink.m_DblClickDelegate = value); }
			remove { Remove(value, sink => sink.m_DblClickDelegate); }
		}

		public event _DctDropDateEvents_KeyDownEventHandler KeyDown
		{
			add { Add(sink => sink.m_KeyDownDelegate = value); }
			remove { Remove(value, sink => sink.m_KeyDownDelegate); }
		}

		public event _DctDropDateEvents_KeyPressEventHandler KeyPress
		{
			add { Add(sink => sink.m_KeyPressDelegate = value); }
			remove { Remove(value, sink => sink.m_KeyPressDelegate); }
		}

		public event _DctDropDateEvents_KeyUpEventHandler KeyUp
		{
			add { Add(sink => sink.m_KeyUpDelegate = value); }
			remove { Remove(value, sink => sink.m_KeyUpDelegate); }
		}

		public event _DctDropDateEvents_MouseDownEventHandler MouseDown
		{
			add { Add(sink => sink.m_MouseDownDelegate = value); }
			remove { Remove(value, sink => sink.m_MouseDownDelegate); }
		}

		public event _DctDropDateEvents_MouseMoveEventHandler MouseMove
		{
			add { Add(sink => sink.m_MouseMoveDelegate = value); }
			remove { Remove(value, sink => sink.m_MouseMoveDelegate); }
		}

		public event _DctDropDateEvents_MouseUpEventHandler MouseUp
		{
			add { Add(sink => sink.m_MouseUpDelegate = value); }
			remove { Remove(value, sink => sink.m_MouseUpDelegate); }
		}

		public event _DctDropDateEvents_CtrlErrorEventHandler CtrlError
		{
			add { Add(sink => sink.m_CtrlErrorDelegate = value); }
			remove { Remove(value, sink => sink.m_CtrlErrorDelegate); }
		}

		public event _DctDropDateEvents_ChangeEventHandler Change
		{
			add { Add(sink => sink.m_ChangeDelegate = value); }
			remove { Remove(value, sink => sink.m_ChangeDelegate); }
		}

		public event _DctDropDateEvents_ClickDropEventHandler ClickDrop
		{
			add { Add(sink => sink.m_ClickDropDelegate = value); }
			remove { Remove(value, sink => sink.m_ClickDropDelegate); }
		}

		public event _DctDropDateEvents_ClickSpinEventHandler ClickSpin
		{
			add { Add(sink => sink.m_ClickSpinDelegate = value); }
			remove { Remove(value, sink => sink.m_ClickSpinDelegate); }
		}

		public event _DctDropDateEvents_MouseOnEventHandler MouseOn
		{
			add { Add(sink => sink.m_MouseOnDelegate = value); }
			remove { Remove(value, sink => sink.m_MouseOnDelegate); }
		}

		public event _DctDropDateEvents_FirstDrawEventHandler FirstDraw
		{
			add { Add(sink => sink.m_FirstDrawDelegate = value); }
			remove { Remove(value, sink => sink.m_FirstDrawDelegate); }
		}
	}
}
