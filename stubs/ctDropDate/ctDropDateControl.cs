/*
 * Stand-in for the drop-down date ActiveX control, which can't be had here (there is no COM): a
 * plain managed object in its place. It holds the edit text with its caret and selection, whether
 * the calendar shows and whether its timer runs, and answers the calls of _DctDropDate. Its one
 * connection point for _DctDropDateEvents fires into every advised sink as a user acts on it,
 * through the methods below that stand for the user's keys, mouse and buttons.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using CTDROPDATELib;

namespace ctDropDateStandIn
{
	public class ctDropDateControl : _DctDropDate, IConnectionPointContainer
	{
		private string m_Text = "";
		private short m_SelStart;
		private short m_SelEnd;
		private bool m_CalendarShown;
		private bool m_TimerRunning = true;
		private bool m_Drawn;
		private bool m_MouseOver;
		private readonly EventPoint m_Point = new EventPoint();

		public string Text { get { return m_Text; } }
		public bool CalendarShown { get { return m_CalendarShown; } }
		public bool TimerRunning { get { return m_TimerRunning; } }

		/// <summary>
		/// Paints the control; the first paint fires FirstDraw.
		/// </summary>
		public void Paint()
		{
			if (!m_Drawn)
			{
				m_Drawn = true;
				m_Point.Fire(s => s.FirstDraw());
			}
		}

		/// <summary>
		/// Types each character: KeyDown, KeyPress, whose KeyAscii a sink may change or set to 0 to
		/// drop the key, the key into the text at the caret over the selection, KeyUp, then Change.
		/// The key code is the character's upper-case code.
		/// </summary>
		public void Type(string keys)
		{
			foreach (char c in keys)
			{
				short keyCode = (short)char.ToUpperInvariant(c);
				short shift = (short)(char.IsUpper(c) ? 1 : 0);
				short keyAscii = (short)c;
				m_Point.Fire(s => s.KeyDown(ref keyCode, shift));
				m_Point.Fire(s => s.KeyPress(ref keyAscii));
				if (keyAscii != 0)
				{
					m_Text = m_Text.Remove(m_SelStart, m_SelEnd - m_SelStart).Insert(m_SelStart, ((char)keyAscii).ToString());
					m_SelStart = m_SelEnd = (short)(m_SelStart + 1);
				}
				m_Point.Fire(s => s.KeyUp(ref keyCode, shift));
				if (keyAscii != 0)
					m_Point.Fire(s => s.Change());
			}
		}

		/// <summary>
		/// The user leaves the field: a text that is no date fires CtrlError.
		/// </summary>
		public void Leave()
		{
			if (CurrentDate() == 0)
				m_Point.Fire(s => s.CtrlError(1));
		}

		/// <summary>
		/// Moves the mouse over the control with the buttons given; entering it fires MouseOn first.
		/// </summary>
		public void MoveMouse(short button, int x, int y)
		{
			if (!m_MouseOver)
			{
				m_MouseOver = true;
				m_Point.Fire(s => s.MouseOn());
			}
			m_Point.Fire(s => s.MouseMove(button, 0, x, y));
		}

		public void ClickMouse(int x, int y)
		{
			m_Point.Fire(s => s.MouseDown(1, 0, x, y));
			m_Point.Fire(s => s.MouseUp(1, 0, x, y));
			m_Point.Fire(s => s.Click());
		}

		public void DoubleClickMouse(int x, int y)
		{
			m_Point.Fire(s => s.MouseDown(1, 0, x, y));
			m_Point.Fire(s => s.MouseUp(1, 0, x, y));
			m_Point.Fire(s => s.DblClick());
		}

		/// <summary>
		/// Presses the drop button: ClickDrop, and the calendar shows.
		/// </summary>
		public void ClickDropButton()
		{
			m_Point.Fire(s => s.ClickDrop());
			ShowCalendar();
		}

		public void ClickSpinButton(short nButton)
		{
			m_Point.Fire(s => s.ClickSpin(nButton));
		}

		public void StopTimer()
		{
			m_TimerRunning = false;
		}

		/// <summary>
		/// The date in the text as a whole number of days from 30 December 1899, or 0 when the text
		/// is no date.
		/// </summary>
		public int CurrentDate()
		{
			DateTime date;
			if (!DateTime.TryParse(m_Text, CultureInfo.InvariantCulture, DateTimeStyles.None, out date))
				return 0;
			return (int)date.Date.ToOADate();
		}

		public short CaretPosition()
		{
			return m_SelEnd;
		}

		public short SelEnd()
		{
			return m_SelEnd;
		}

		public short SelStart()
		{
			return m_SelStart;
		}

		public void SetSel(short nStartChar, short nEndChar, bool bNoScroll)
		{
			m_SelStart = Math.Min(nStartChar, (short)m_Text.Length);
			m_SelEnd = Math.Max(m_SelStart, Math.Min(nEndChar, (short)m_Text.Length));
		}

		public void HideCalendar()
		{
			m_CalendarShown = false;
		}

		public void ShowCalendar()
		{
			m_CalendarShown = true;
		}

		/// <summary>
		/// The stand-in has no window, so its edit handle is 0.
		/// </summary>
		public int EditHwnd()
		{
			return 0;
		}

		/// <summary>
		/// The stand-in has no about box to show.
		/// </summary>
		public void AboutBox()
		{
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
		{
			throw new NotSupportedException();
		}

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			if (riid != typeof(_DctDropDateEvents).GUID)
				Marshal.ThrowExceptionForHR(unchecked((int)0x80040200));	// CONNECT_E_NOCONNECTION
			ppCP = m_Point;
		}

		/// <summary>
		/// The connection point for _DctDropDateEvents: the advised sinks by cookie.
		/// </summary>
		private class EventPoint : IConnectionPoint
		{
			private readonly SortedDictionary<int, _DctDropDateEvents> m_Sinks = new SortedDictionary<int, _DctDropDateEvents>();
			private int m_NextCookie;

			public void Fire(Action<_DctDropDateEvents> call)
			{
				foreach (_DctDropDateEvents sink in new List<_DctDropDateEvents>(m_Sinks.Values))
					call(sink);
			}

			public void Advise(object pUnkSink, out int pdwCookie)
			{
				pdwCookie = ++m_NextCookie;
				m_Sinks.Add(pdwCookie, (_DctDropDateEvents)pUnkSink);
			}

			public void Unadvise(int dwCookie)
			{
				if (!m_Sinks.Remove(dwCookie))
					throw new ArgumentException("No sink is advised with cookie " + dwCookie + ".");
			}

			public void GetConnectionInterface(out Guid pIID)
			{
				pIID = typeof(_DctDropDateEvents).GUID;
			}

			public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
			{
				throw new NotSupportedException();
			}

			public void EnumConnections(out IEnumConnections ppEnum)
			{
				throw new NotSupportedException();
			}
		}
	}
}
