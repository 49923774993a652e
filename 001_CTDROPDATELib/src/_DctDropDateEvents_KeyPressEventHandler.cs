/*
 * Handler for KeyPress, where KeyAscii is by reference so a changed value returns.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_KeyPressEventHandler(ref short KeyAscii);
}
