/*
 * Declares the creatable COM class for the control. Using new creates the COM object by its Guid.
 * Each extern method forwards through the runtime to the matching dispatch member, so its DispId
 * must equal the one in _DctDropDate. Events come from the source interface listed in
 * ComSourceInterfaces, whose string is a null-separated list that ends in a double null; the
 * runtime binds the extern events of _DctDropDateEvents_Event to them through its provider.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CTDROPDATELib
{
	[DefaultMember("_Value")]
	[Guid("29F50288-212F-11D5-A85D-0080C8DFC881")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces("CTDROPDATELib._DctDropDateEvents\0\0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed)]
	[ComImport]
	public class ctDropDateClass : _DctDropDate, ctDropDate, _DctDropDateEvents_Event
	{
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(81)]
		public virtual extern void StopTimer();

		[DispId(82)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int CurrentDate();

		[DispId(83)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern short CaretPosition();

		[DispId(84)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern short SelEnd();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(85)]
		public virtual extern short SelStart();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(86)]
		public virtual extern void SetSel(short nStartChar, short nEndChar, bool bNoScroll);

		[DispId(87)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void HideCalendar();

		[DispId(88)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void ShowCalendar();

		/// <summary>
		/// The EditHwnd value comes back as a 32-bit int under the OLE_HANDLE alias.
		/// </summary>
		[return: ComAliasName("stdole.OLE_HANDLE")]
		[DispId(89)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int EditHwnd();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-552)]
		public virtual extern void AboutBox();

		public virtual extern event _DctDropDateEvents_ClickEventHandler Click;

		public virtual extern event _DctDropDateEvents_DblClickEventHandler DblClick;

		public virtual extern event _DctDropDateEvents_KeyDownEventHandler KeyDown;

		public virtual extern event _DctDropDateEvents_KeyPressEventHandler KeyPress;

		public virtual extern event _DctDropDateEvents_KeyUpEventHandler KeyUp;

		public virtual extern event _DctDropDateEvents_MouseDownEventHandler MouseDown;

		public virtual extern event _DctDropDateEvents_MouseMoveEventHandler MouseMove;

		public virtual extern event _DctDropDateEvents_MouseUpEventHandler MouseUp;

		public virtual extern event _DctDropDateEvents_CtrlErrorEventHandler CtrlError;

		public virtual extern event _DctDropDateEvents_ChangeEventHandler Change;

		public virtual extern event _DctDropDateEvents_ClickDropEventHandler ClickDrop;

		public virtual extern event _DctDropDateEvents_ClickSpinEventHandler ClickSpin;

		public virtual extern event _DctDropDateEvents_MouseOnEventHandler MouseOn;

		public virtual extern event _DctDropDateEvents_FirstDrawEventHandler FirstDraw;
	}
}
