/*
 * Handler signature for CtrlError, which receives the control's 16-bit error code nError.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_CtrlErrorEventHandler(short nError);
}
