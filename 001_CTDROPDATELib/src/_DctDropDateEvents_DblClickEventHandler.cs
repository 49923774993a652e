/*
 * Handler signature for the parameterless DblClick event, kept from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_DblClickEventHandler();
}
