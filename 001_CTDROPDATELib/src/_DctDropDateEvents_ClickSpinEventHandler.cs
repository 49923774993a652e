/*
 * Handler signature for ClickSpin, which receives the 16-bit spin button code nButton.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_ClickSpinEventHandler(short nButton);
}
