/*
 * Declares the control's dispatch interface. Each method is called late-bound through IDispatch by
 * its DispId, so the ID ties a member to the control and declaration order does not.
 * ctDropDateClass repeats the same IDs. The calls read the current date, caret and selection, set
 * the selection, show or hide the calendar, and stop the timer.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[DefaultMember("_Value")]
	[Guid("29F50286-212F-11D5-A85D-0080C8DFC881")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	public interface _DctDropDate
	{
		[DispId(81)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void StopTimer();

		[DispId(82)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		int CurrentDate();

		[DispId(83)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		short CaretPosition();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(84)]
		short SelEnd();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(85)]
		short SelStart();

		/// <summary>
		/// Start and end are 16-bit character positions, so a value above 32767 cannot be passed.
		/// </summary>
		[DispId(86)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void SetSel(short nStartChar, short nEndChar, bool bNoScroll);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(87)]
		void HideCalendar();

		[DispId(88)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void ShowCalendar();

		/// <summary>
		/// The handle comes back as a 32-bit int under the OLE_HANDLE alias.
		/// </summary>
		[return: ComAliasName("stdole.OLE_HANDLE")]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(89)]
		int EditHwnd();

		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void AboutBox();
	}
}
