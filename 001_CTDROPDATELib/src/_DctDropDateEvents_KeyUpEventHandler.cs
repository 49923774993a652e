/*
 * Handler for KeyUp, where KeyCode is by reference so changes return to the control.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_KeyUpEventHandler(ref short KeyCode, short Shift);
}
