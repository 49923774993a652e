/*
 * The sink that the event provider advises on the control's connection point, one for each handler
 * added. Each method of _DctDropDateEvents calls the handler the sink was given for that event, if
 * any; KeyCode and KeyAscii are passed by reference, so what a handler assigns goes back to the
 * control. m_dwCookie keeps the cookie of the sink's advice.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DctDropDateEvents_SinkHelper : _DctDropDateEvents
	{
		public int m_dwCookie;
		public _DctDropDateEvents_ClickEventHandler m_ClickDelegate;
		public _DctDropDateEvents_DblClickEventHandler m_DblClickDelegate;
		public _DctDropDateEvents_KeyDownEventHandler m_KeyDownDelegate;
		public _DctDropDateEvents_KeyPressEventHandler m_KeyPressDelegate;
		public _DctDropDateEvents_KeyUpEventHandler m_KeyUpDelegate;
		public _DctDropDateEvents_MouseDownEventHandler m_MouseDownDelegate;
		public _DctDropDateEvents_MouseMoveEventHandler m_MouseMoveDelegate;
		public _DctDropDateEvents_MouseUpEventHandler m_MouseUpDelegate;
		public _DctDropDateEvents_CtrlErrorEventHandler m_CtrlErrorDelegate;
		public _DctDropDateEvents_ChangeEventHandler m_ChangeDelegate;
		public _DctDropDateEvents_ClickDropEventHandler m_ClickDropDelegate;
		public _DctDropDateEvents_ClickSpinEventHandler m_ClickSpinDelegate;
		public _DctDropDateEvents_MouseOnEventHandler m_MouseOnDelegate;
		public _DctDropDateEvents_FirstDrawEventHandler m_FirstDrawDelegate;

		public void Click()
		{
			if (m_ClickDelegate != null)
				m_ClickDelegate();
		}

		public void DblClick()
		{
			if (m_DblClickDelegate != null)
				m_DblClickDelegate();
		}

		public void KeyDown(ref short KeyCode, short Shift)
		{
			if (m_KeyDownDelegate != null)
				m_KeyDownDelegate(ref KeyCode, Shift);
		}

		public void KeyPress(ref short KeyAscii)
		{
			if (m_KeyPressDelegate != null)
				m_KeyPressDelegate(ref KeyAscii);
		}

		public void KeyUp(ref short KeyCode, short Shift)
		{
			if (m_KeyUpDelegate != null)
				m_KeyUpDelegate(ref KeyCode, Shift);
		}

		public void MouseDown(short Button, short Shift, int x, int y)
		{
			if (m_MouseDownDelegate != null)
				m_MouseDownDelegate(Button, Shift, x, y);
		}

		public void MouseMove(short Button, short Shift, int x, int y)
		{
			if (m_MouseMoveDelegate != null)
				m_MouseMoveDelegate(Button, Shift, x, y);
		}

		public void MouseUp(short Button, short Shift, int x, int y)
		{
			if (m_MouseUpDelegate != null)
				m_MouseUpDelegate(Button, Shift, x, y);
		}

		public void CtrlError(short nError)
		{
			if (m_CtrlErrorDelegate != null)
				m_CtrlErrorDelegate(nError);
		}

		public void Change()
		{
			if (m_ChangeDelegate != null)
				m_ChangeDelegate();
		}

		public void ClickDrop()
		{
			if (m_ClickDropDelegate != null)
				m_ClickDropDelegate();
		}

		public void ClickSpin(short nButton)
		{
			if (m_ClickSpinDelegate != null)
				m_ClickSpinDelegate(nButton);
		}

		public void MouseOn()
		{
			if (m_MouseOnDelegate != null)
				m_MouseOnDelegate();
		}

		public void FirstDraw()
		{
			if (m_FirstDrawDelegate != null)
				m_FirstDrawDelegate();
		}
	}
}
