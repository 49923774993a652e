/*
 * Handler signature for the parameterless Change event, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[ComVisible(false)]
	public delegate void _DctDropDateEvents_ChangeEventHandler();
}
