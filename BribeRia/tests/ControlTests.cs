/*
 * Drives the SenseSDK controls through their protected mouse and paint handlers, invoked by
 * reflection, and checks the events they raise, the values they keep and the pixels they paint.
 * Input builds mouse arguments, pairs a press with a release to make a tap, and paints a control
 * onto a white bitmap that Dark then scans. The combo tests put the control on a shown Form
 * because its dropdown ListBox appears among the form's controls.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using BribeRia.SenseSDK;
using Xunit;

/// <summary>
/// Drives a control's protected input and paint handlers as the window system would.
/// </summary>
static class Input
{
	public static void Raise(Control c, string handler, EventArgs e)
	{
		// The handler is looked up on Control rather than on the control's own type, so only
		// handlers declared by Control can be raised; the call still dispatches to the control's
		// override.
		typeof(Control).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(c, new object[] { e });
	}

	public static MouseEventArgs At(int x, int y, MouseButtons button = MouseButtons.Left)
	{
		// The click count is 1 and the wheel delta is 0; Left is the default button because the
		// trackbar follows moves only while the left button is held.
		return new MouseEventArgs(button, 1, x, y, 0);
	}

	public static void Tap(Control c, int x, int y, int upX = -1, int upY = -1)
	{
		Raise(c, "OnMouseDown", At(x, y));
		// A negative upX means a release at the press point; otherwise the release lands at (upX,
		// upY), which the tests use to release outside the control.
		Raise(c, "OnMouseUp", upX < 0 ? At(x, y) : At(upX, upY));
	}

	/// <summary>Paints c onto a white bitmap of its size.</summary>
	public static Bitmap Paint(Control c)
	{
		var b = new Bitmap(c.Width, c.Height);
		using (var g = Graphics.FromImage(b))
		{
			g.Clear(Color.White);
			// The paint's clip rectangle is the whole client area.
			Raise(c, "OnPaint", new PaintEventArgs(g, c.ClientRectangle));
		}
		return b;
	}

	/// <summary>Whether any pixel in columns x0..x1-1 is darker than limit.</summary>
	public static bool Dark(Bitmap b, int x0, int x1, int limit = 100)
	{
		// Only the red channel is compared with limit, so any colour with little red, blue
		// included, counts as dark.
		for (int x = x0; x < x1; x++)
			for (int y = 0; y < b.Height; y++)
				if (b.GetPixel(x, y).R < limit)
					return true;
		return false;
	}
}

public class ControlTests
{
	[Fact]
	public void OnOffTapTogglesStatusAndRaisesOnStatusChanged()
	{
		var c = new SenseOnOffControl { Size = new Size(48, 35) };
		var seen = new List<SenseOnOffControl.ItemStatus>();
		c.OnStatusChanged += (s, status) => seen.Add(status);
		// The first tap must switch the control to ToggleOn and the second must switch it back,
		// giving the two recorded events.
		Input.Tap(c, 10, 10);
		Assert.Equal(SenseOnOffControl.ItemStatus.ToggleOn, c.Status);
		Input.Tap(c, 10, 10);
		Input.Tap(c, 10, 10, 100, 10); // released off the control: no tap
		c.Status = SenseOnOffControl.ItemStatus.ToggleOff; // unchanged: no event
		// The release off the control and the setter that repeats the current status must add no
		// events.
		Assert.Equal("ToggleOn ToggleOff", string.Join(" ", seen));
	}

	[Fact]
	public void CheckboxTapTogglesStatusAndRaisesOnStatusChanged()
	{
		var c = new SenseCheckboxControl { Size = new Size(22, 19) };
		var seen = new List<SenseCheckboxControl.ItemStatus>();
		c.OnStatusChanged += (s, status) => seen.Add(status);
		Input.Tap(c, 5, 5);
		Input.Tap(c, 5, 5);
		Assert.Equal("CheckedOn UncheckedOff", string.Join(" ", seen));
	}

	[Fact]
	public void NumericTapsStepValueAndStopAtTheBounds()
	{
		var c = new SenseNumericFSControl { Size = new Size(40, 40), Maximum = 2, Minimum = 0, Value = 1 };
		var seen = new List<int>();
		c.OnValueChanged += (s, v) => seen.Add(v);
		// The control is 40 high, so y 5 falls in the upper half and y 35 in the lower half.
		Input.Tap(c, 20, 5);   // upper half steps up
		Input.Tap(c, 20, 5);   // stays at Maximum
		for (int i = 0; i < 3; i++)
			Input.Tap(c, 20, 35);   // lower half steps down, stays at Minimum
		// Traced: 1 to 2 on the first up tap, nothing at Maximum, then 2 to 1 to 0, and the third
		// down tap at Minimum adds nothing.
		Assert.Equal(new[] { 2, 1, 0 }, seen);
	}

	[Fact]
	public void NumericSettersKeepValueWithinTheBounds()
	{
		var c = new SenseNumericControl { Maximum = 99, Value = 50 };
		// Lowering Maximum below the current Value pulls Value down to 10; the negative value set
		// next lands on 0, the lower bound here.
		c.Maximum = 10;
		Assert.Equal(10, c.Value);
		c.Value = -5;
		Assert.Equal(0, c.Value);
	}

	[Fact]
	public void TrackbarFollowsADragWithinZeroToHundred()
	{
		var c = new SenseTrackbarControl { Size = new Size(200, 16) };
		var seen = new List<int>();
		c.OnValueChanged += (s, v) => seen.Add(v);
		// With a width of 200, x 50 gives 50*100/200 = 25, x 150 gives 75, and x 400 gives 200,
		// which is clamped to 100.
		Input.Raise(c, "OnMouseDown", Input.At(50, 8));
		Input.Raise(c, "OnMouseMove", Input.At(150, 8));
		Input.Raise(c, "OnMouseMove", Input.At(400, 8));
		// With no button held the move is ignored; otherwise x 20 would have added 10.
		Input.Raise(c, "OnMouseMove", Input.At(20, 8, MouseButtons.None)); // no button held: no drag
		Assert.Equal(new[] { 25, 75, 100 }, seen);
	}

	[Fact]
	public void ButtonTapRaisesClick()
	{
		var c = new SenseButtonControl { Size = new Size(62, 28), Text = "Go" };
		int clicks = 0;
		c.Click += (s, e) => clicks++;
		Input.Tap(c, 10, 10);
		// The release at y 50 is below the 28-pixel-high button, so it raises no Click.
		Input.Tap(c, 10, 10, 10, 50); // released off the button
		Assert.Equal(1, clicks);
	}

	[Fact]
	public void ComboTapDropsDownMaxDropdownsRowsAndARowPicks()
	{
		using (var form = new Form { ClientSize = new Size(240, 300) })
		{
			var c = new SenseComboControl { Bounds = new Rectangle(10, 10, 181, 28), MaxDropdowns = 4 };
			foreach (var s in "a b c d e f".Split())
				c.Items.Add(new SensePanelComboItem.Item(s, s.ToUpper()));
			var seen = new List<int>();
			c.OnSelectedIndexChanged += (s, i) => seen.Add(i);
			form.Controls.Add(c);
			form.Show();
			// The ListBox is expected just below the combo (10 + 28 = 38), as wide as the combo,
			// and four rows of 28 plus 2 pixels tall, because MaxDropdowns caps the six items at
			// four rows.
			Input.Tap(c, 20, 10);
			var list = form.Controls.OfType<ListBox>().Single();
			Assert.True(c.DroppedDown);
			Assert.Equal(new Rectangle(10, 38, 181, 4 * 28 + 2), list.Bounds);
			list.SelectedIndex = 3;
			// Raising OnClick on the ListBox acts as a tap on its selected row, which must close
			// the dropdown and select index 3, text "d" with value "D".
			Input.Raise(list, "OnClick", EventArgs.Empty);
			Assert.False(c.DroppedDown);
			Assert.Equal(new[] { 3 }, seen);
			Assert.Equal("d", c.SelectedText);
			Assert.Equal("D", c.SelectedValue);
		}
	}

	[Fact]
	public void ComboDropsDownAboveWhenTheFormHasNoRoomBelow()
	{
		using (var form = new Form { ClientSize = new Size(240, 150) })
		{
			var c = new SenseComboControl { Bounds = new Rectangle(10, 120, 181, 28) };
			c.Items.Add(new SensePanelComboItem.Item("a", 1));
			c.Items.Add(new SensePanelComboItem.Item("b", 2));
			form.Controls.Add(c);
			form.Show();
			// The form is 150 high and the combo's bottom is at 148, leaving no room for the list
			// below, so the list's bottom must meet the combo's top at 120.
			c.DroppedDown = true;
			Assert.Equal(120, form.Controls.OfType<ListBox>().Single().Bottom);
		}
	}

	[Fact]
	public void LabelDrawsItsTextOnTheTextAlignSide()
	{
		var c = new SenseLabelControl { Size = new Size(120, 20), Text = "ab" };
		// The 120-pixel width is split at 60: "ab" must mark only the left half, and after Right
		// alignment only the right half.
		using (var left = Input.Paint(c))
			Assert.True(Input.Dark(left, 0, 60) && !Input.Dark(left, 60, 120));
		c.TextAlign = HorizontalAlignment.Right;
		using (var right = Input.Paint(c))
			Assert.True(!Input.Dark(right, 0, 60) && Input.Dark(right, 60, 120));
	}

	[Fact]
	public void DisabledControlIsGreyedOver()
	{
		var c = new SenseButtonControl { Size = new Size(62, 28), Text = "Go" };
		// With a limit of 50 the enabled button must show some very dark pixel; once disabled, the
		// grey overlay must leave none.
		using (var enabled = Input.Paint(c))
			Assert.True(Input.Dark(enabled, 0, 62, 50));
		c.Enabled = false;
		using (var disabled = Input.Paint(c))
			Assert.False(Input.Dark(disabled, 0, 62, 50));
	}
}
