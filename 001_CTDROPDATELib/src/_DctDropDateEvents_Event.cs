/*
 * Declares one .NET event for each method of the source interface _DctDropDateEvents, typed by the
 * matching delegate. ComEventInterface names the provider that the runtime creates with the
 * control object when a handler is added, and that carries the control's calls to the handlers.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComEventInterface(typeof(_DctDropDateEvents), typeof(_DctDropDateEvents_EventProvider))]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComVisible(false)]
	public interface _DctDropDateEvents_Event
	{
		event _DctDropDateEvents_ClickEventHandler Click;
		event _DctDropDateEvents_DblClickEventHandler DblClick;
		event _DctDropDateEvents_KeyDownEventHandler KeyDown;
		event _DctDropDateEvents_KeyPressEventHandler KeyPress;
		event _DctDropDateEvents_KeyUpEventHandler KeyUp;
		event _DctDropDateEvents_MouseDownEventHandler MouseDown;
		event _DctDropDateEvents_MouseMoveEventHandler MouseMove;
		event _DctDropDateEvents_MouseUpEventHandler MouseUp;
		event _DctDropDateEvents_CtrlErrorEventHandler CtrlError;
		event _DctDropDateEvents_ChangeEventHandler Change;
		event _DctDropDateEvents_ClickDropEventHandler ClickDrop;
		event _DctDropDateEvents_ClickSpinEventHandler ClickSpin;
		event _DctDropDateEvents_MouseOnEventHandler MouseOn;
		event _DctDropDateEvents_FirstDrawEventHandler FirstDraw;
	}
}
