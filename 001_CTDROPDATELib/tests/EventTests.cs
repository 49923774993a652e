/*
 * Binds handlers to the control's events through the library, with the stand-in as the control
 * and the provider made as the runtime makes it for a COM object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using ctDropDateStandIn;
using Xunit;

namespace CTDROPDATELib.Tests
{
	/// <summary>
	/// xUnit makes a new instance for each test, so every test starts with its own control, its own
	/// provider and an empty record of calls.
	/// </summary>
	public class EventTests
	{
		private readonly ctDropDateControl control = new ctDropDateControl();
		private readonly _DctDropDateEvents_Event events;
		/// <summary>
		/// Handlers append to seen, so an assertion on it checks both which events arrived and in
		/// what order.
		/// </summary>
		private readonly List<string> seen = new List<string>();

		/// <summary>
		/// Reads the provider type from the ComEventInterface attribute and creates it with the
		/// control as its one argument, which the provider casts to IConnectionPointContainer; no
		/// connection point is looked up until the first handler is added.
		/// </summary>
		public EventTests()
		{
			ComEventInterfaceAttribute binding = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(_DctDropDateEvents_Event), typeof(ComEventInterfaceAttribute));
			events = (_DctDropDateEvents_Event)Activator.CreateInstance(binding.EventProvider, control);
		}

		[Fact]
		public void EveryEventReachesItsHandlerWithItsArguments()
		{
			events.Click += () => seen.Add("Click");
			events.DblClick += () => seen.Add("DblClick");
			events.KeyDown += (ref short KeyCode, short Shift) => seen.Add("KeyDown " + KeyCode + " " + Shift);
			events.KeyPress += (ref short KeyAscii) => seen.Add("KeyPress " + KeyAscii);
			events.KeyUp += (ref short KeyCode, short Shift) => seen.Add("KeyUp " + KeyCode + " " + Shift);
			events.MouseDown += (Button, Shift, x, y) => seen.Add("MouseDown " + Button + " " + Shift + " " + x + " " + y);
			events.MouseMove += (Button, Shift, x, y) => seen.Add("MouseMove " + Button + " " + Shift + " " + x + " " + y);
			events.MouseUp += (Button, Shift, x, y) => seen.Add("MouseUp " + Button + " " + Shift + " " + x + " " + y);
			events.CtrlError += nError => seen.Add("CtrlError " + nError);
			events.Change += () => seen.Add("Change");
			events.ClickDrop += () => seen.Add("ClickDrop");
			events.ClickSpin += nButton => seen.Add("ClickSpin " + nButton);
			events.MouseOn += () => seen.Add("MouseOn");
			events.FirstDraw += () => seen.Add("FirstDraw");

			control.Paint();
			control.MoveMouse(2, 3, 4);
			control.ClickMouse(5, 6);
			control.DoubleClickMouse(7, 8);
			control.Type("A");
			control.ClickDropButton();
			control.ClickSpinButton(2);
			control.Leave();
			// The expected list has MouseMove keeping the button and coordinates it was given with
			// shift 0, each click reporting button 1 as down, up, then Click or DblClick, and
			// typing A giving key code 65 with shift 1.
			Assert.Equal(new[] { "FirstDraw", "MouseOn", "MouseMove 2 0 3 4", "MouseDown 1 0 5 6", "MouseUp 1 0 5 6", "Click",
				"MouseDown 1 0 7 8", "MouseUp 1 0 7 8", "DblClick", "KeyDown 65 1", "KeyPress 65", "KeyUp 65 1", "Change",
				"ClickDrop", "ClickSpin 2", "CtrlError 1" }, seen);
		}

		[Fact]
		public void AKeyAsciiSetByAHandlerGoesBackToTheControlAndZeroDropsTheKey()
		{
			// Rewrites KeyAscii through the by-reference parameter: x becomes 0, a dash becomes a
			// slash and any other key stays as it was.
			events.KeyPress += (ref short KeyAscii) => KeyAscii = (short)(KeyAscii == 'x' ? 0 : KeyAscii == '-' ? '/' : (char)KeyAscii);
			events.Change += () => seen.Add("Change");
			control.Type("12-x25-2026");
			Assert.Equal("12/25/2026", control.Text);
			// Of the eleven characters typed, the x is dropped and ten are kept, and ten Change
			// events are expected.
			Assert.Equal(10, seen.Count);
			// CurrentDate is compared with the whole-day part of the OLE Automation value of the
			// date the text spells.
			Assert.Equal((int)new DateTime(2026, 12, 25).ToOADate(), ((_DctDropDate)control).CurrentDate());
		}

		[Fact]
		public void RemovingOneOfTwoHandlersLeavesTheOther()
		{
			_DctDropDateEvents_ClickEventHandler first = () => seen.Add("first");
			_DctDropDateEvents_ClickEventHandler second = () => seen.Add("second");
			events.Click += first;
			events.Click += second;
			// Removal unadvises only the sink whose Click delegate equals first, so the click that
			// follows reaches second alone.
			events.Click -= first;
			control.ClickMouse(1, 1);
			// With no sink left, the provider lets the connection point go, so the next click
			// reaches nobody and adding first again finds the point anew; seen ends as second,
			// then first.
			events.Click -= second;
			control.ClickMouse(1, 1);
			events.Click += first;
			control.ClickMouse(1, 1);
			Assert.Equal(new[] { "second", "first" }, seen);
		}

		[Fact]
		public void DisposeDetachesEveryHandler()
		{
			events.Click += () => seen.Add("Click");
			events.Change += () => seen.Add("Change");
			events.ClickSpin += nButton => seen.Add("ClickSpin");
			((IDisposable)events).Dispose();
			// Dispose has unadvised all three sinks, so none of these actions reaches a handler.
			control.ClickMouse(1, 1);
			control.Type("1");
			control.ClickSpinButton(1);
			Assert.Empty(seen);
		}

		[Fact]
		public void TheClassCreatedForCtDropDateCarriesItsMembersUnderTheSameDispIds()
		{
			CoClassAttribute coClass = (CoClassAttribute)Attribute.GetCustomAttribute(typeof(ctDropDate), typeof(CoClassAttribute));
			Assert.Equal(typeof(ctDropDateClass), coClass.CoClass);
			Assert.Equal(typeof(_DctDropDate).GUID, typeof(ctDropDate).GUID);
			// Each method of _DctDropDate needs a method of the same name on ctDropDateClass with
			// an equal DispId.
			foreach (MethodInfo method in typeof(_DctDropDate).GetMethods())
				Assert.Equal(method.GetCustomAttribute<DispIdAttribute>().Value, typeof(ctDropDateClass).GetMethod(method.Name).GetCustomAttribute<DispIdAttribute>().Value);
			string[] sourceMethods = typeof(_DctDropDateEvents).GetMethods().Select(m => m.Name).OrderBy(n => n).ToArray();
			// The fourteen source methods must match, name for name, the events of both
			// _DctDropDateEvents_Event and ctDropDateClass.
			Assert.Equal(14, sourceMethods.Length);
			Assert.Equal(sourceMethods, typeof(_DctDropDateEvents_Event).GetEvents().Select(e => e.Name).OrderBy(n => n));
			Assert.Equal(sourceMethods, typeof(ctDropDateClass).GetEvents().Select(e => e.Name).OrderBy(n => n));
		}
	}
}
