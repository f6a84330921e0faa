/*
 * Raises mouse, click and paint handlers on an ITranslucentForm and records both the standard Form
 * events and the form's own Sense events, in the order they occur. The expected list has each
 * standard event raised before its Sense counterpart. The Sense mouse events must carry the x and
 * y of the event with the form as sender, and OnRender must receive the paint's Graphics.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using BribeRia.SenseSDK;
using Xunit;

public class TranslucentFormTests
{
	[Fact]
	public void RaisesSenseEventsFromMouseInputAndPaintAndKeepsTheFormEvents()
	{
		using (var form = new ITranslucentForm())
		using (var bitmap = new Bitmap(10, 10))
		using (var g = Graphics.FromImage(bitmap))
		{
			var seen = new List<string>();
			form.OnSenseMouseDown += (s, x, y) => seen.Add("down " + x + "," + y + " " + (s == form));
			form.OnSenseMouseUp += (s, x, y) => seen.Add("up " + x + "," + y + " " + (s == form));
			form.OnSenseClick += s => seen.Add("click " + (s == form));
			form.OnRender += graphics => seen.Add("render " + (graphics == g));
			form.MouseDown += (s, e) => seen.Add("MouseDown");
			form.MouseUp += (s, e) => seen.Add("MouseUp");
			form.Click += (s, e) => seen.Add("Click");
			form.Paint += (s, e) => seen.Add("Paint");
			Input.Raise(form, "OnMouseDown", Input.At(5, 6));
			Input.Raise(form, "OnMouseUp", Input.At(7, 8));
			Input.Raise(form, "OnClick", EventArgs.Empty);
			// OnRender must get this same Graphics object, which is compared by reference.
			Input.Raise(form, "OnPaint", new PaintEventArgs(g, new Rectangle(0, 0, 10, 10)));
			Assert.Equal(new[] { "MouseDown", "down 5,6 True", "MouseUp", "up 7,8 True", "Click", "click True",
				"Paint", "render True" }, seen);
		}
	}
}
