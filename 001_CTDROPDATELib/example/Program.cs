/*
 * Hosts the date control as a program does: the stand-in in the control's place, its events bound
 * through the provider that the runtime makes for a COM object. Each argument is typed into the
 * control, except "drop", which presses the drop button, and "spin:N", which presses spin button
 * N. Every event is printed with its arguments, then what each call of _DctDropDate gives.
 */
using System;
using System.Runtime.InteropServices;
using ctDropDateStandIn;

namespace CTDROPDATELib.Example
{
	static class Program
	{
		static void Main(string[] args)
		{
			ctDropDateControl control = new ctDropDateControl();
			ComEventInterfaceAttribute binding = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(_DctDropDateEvents_Event), typeof(ComEventInterfaceAttribute));
			_DctDropDateEvents_Event events = (_DctDropDateEvents_Event)Activator.CreateInstance(binding.EventProvider, control);
			events.Click += () => Console.WriteLine("Click");
			events.DblClick += () => Console.WriteLine("DblClick");
			events.KeyDown += (ref short KeyCode, short Shift) => Console.WriteLine("KeyDown KeyCode=" + KeyCode + " Shift=" + Shift);
			events.KeyPress += (ref short KeyAscii) => Console.WriteLine("KeyPress KeyAscii=" + KeyAscii + " '" + (char)KeyAscii + "'");
			events.KeyUp += (ref short KeyCode, short Shift) => Console.WriteLine("KeyUp KeyCode=" + KeyCode + " Shift=" + Shift);
			events.MouseDown += (Button, Shift, x, y) => Console.WriteLine("MouseDown Button=" + Button + " Shift=" + Shift + " x=" + x + " y=" + y);
			events.MouseMove += (Button, Shift, x, y) => Console.WriteLine("MouseMove Button=" + Button + " Shift=" + Shift + " x=" + x + " y=" + y);
			events.MouseUp += (Button, Shift, x, y) => Console.WriteLine("MouseUp Button=" + Button + " Shift=" + Shift + " x=" + x + " y=" + y);
			events.CtrlError += nError => Console.WriteLine("CtrlError nError=" + nError);
			events.Change += () => Console.WriteLine("Change");
			events.ClickDrop += () => Console.WriteLine("ClickDrop");
			events.ClickSpin += nButton => Console.WriteLine("ClickSpin nButton=" + nButton);
			events.MouseOn += () => Console.WriteLine("MouseOn");
			events.FirstDraw += () => Console.WriteLine("FirstDraw");

			// The user sees the control, points at it and clicks into it, then acts as the
			// command line says and leaves it.
			control.Paint();
			control.MoveMouse(0, 10, 8);
			control.ClickMouse(10, 8);
			foreach (string arg in args)
			{
				if (arg == "drop")
					control.ClickDropButton();
				else if (arg.StartsWith("spin:"))
					control.ClickSpinButton(short.Parse(arg.Substring(5)));
				else
					control.Type(arg);
			}
			control.Leave();
			Console.WriteLine("Text: " + control.Text);

			_DctDropDate date = control;
			Console.WriteLine("SelStart: " + date.SelStart() + ", SelEnd: " + date.SelEnd() + ", CaretPosition: " + date.CaretPosition());
			date.SetSel(0, 2, false);
			Console.WriteLine("SetSel(0, 2): SelStart: " + date.SelStart() + ", SelEnd: " + date.SelEnd() + ", CaretPosition: " + date.CaretPosition());
			int days = date.CurrentDate();
			Console.WriteLine("CurrentDate: " + days + (days == 0 ? "" : " (" + DateTime.FromOADate(days).ToString("yyyy-MM-dd") + ")"));
			date.ShowCalendar();
			Console.WriteLine("ShowCalendar: calendar shown " + control.CalendarShown);
			date.HideCalendar();
			Console.WriteLine("HideCalendar: calendar shown " + control.CalendarShown);
			date.StopTimer();
			Console.WriteLine("StopTimer: timer running " + control.TimerRunning);
			Console.WriteLine("EditHwnd: " + date.EditHwnd());
			date.AboutBox();
			Console.WriteLine("AboutBox: done");
			((IDisposable)events).Dispose();
		}
	}
}
