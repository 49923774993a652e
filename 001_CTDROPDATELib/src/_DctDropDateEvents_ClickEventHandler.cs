/*
 * Handler signature for the parameterless Click event, kept from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_ClickEventHandler();
}
