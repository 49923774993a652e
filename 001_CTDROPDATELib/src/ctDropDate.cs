/*
 * Declares the control's coclass interface, the type callers name for the control. It joins the
 * dispatch interface with the events of _DctDropDateEvents_Event, and its CoClass attribute makes
 * new ctDropDate() create a ctDropDateClass, so it keeps the Guid of _DctDropDate.
 */
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[Guid("29F50286-212F-11D5-A85D-0080C8DFC881")]
	[CoClass(typeof(ctDropDateClass))]
	[ComImport]
	public interface ctDropDate : _DctDropDate, _DctDropDateEvents_Event
	{
	}
}
