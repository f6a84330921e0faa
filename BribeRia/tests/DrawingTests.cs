/*
 * Checks the Sense font and image helpers by drawing each one onto a white 120x60 bitmap. Helpers
 * maps a name to a single call with fixed arguments, and Names feeds those names to the theory.
 * The theory checks that every helper marks some pixel inside the 100x40 rectangle at (10, 10) and
 * none outside it. A second test compares pixels of focused and plain numeric images, and of
 * enabled and disabled dropdown text.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Xunit;
using F = BribeRia.SenseSDK.DrawingCE.Sense.SenseFont;
using I = BribeRia.SenseSDK.DrawingCE.Sense.SenseImage;

public class DrawingTests
{
	/// <summary>
	/// An entry added here becomes a new case of HelperDrawsInsideItsRectangleOnly, because Names
	/// enumerates these keys.
	/// </summary>
	static readonly Dictionary<string, Action<Graphics, Rectangle>> Helpers = new Dictionary<string, Action<Graphics, Rectangle>>
	{
		["ControlText"] = (g, r) => F.DrawControlText(g, "Text", r, false),
		["LabelText"] = (g, r) => F.DrawLabelControlText(g, "one\ntwo", r, HorizontalAlignment.Left, true),
		["MessageBoxCaption"] = (g, r) => F.DrawMessageBoxCaptionText(g, "Caption", r),
		["NumericText"] = (g, r) => F.DrawNumericControlText(g, "42", r, false),
		["OnOffText"] = (g, r) => F.DrawOnOffControlText(g, r, false, true),
		["ButtonText"] = (g, r) => F.DrawButtonControlText(g, "OK", r, true, false),
		["ComboText"] = (g, r) => F.DrawComboControlText(g, "Entry", r, false, false),
		["DropdownText"] = (g, r) => F.DrawComboControlDropdownText(g, "Entry", r, false),
		["NumericImage"] = (g, r) => I.DrawNumericControlImage(g, r, true, false, false),
		["ButtonImage"] = (g, r) => I.DrawButtonControlImage(g, r, true, false, false),
		["DropdownImage"] = (g, r) => I.DrawDropdownControlImage(g, r),
		["TextboxImage"] = (g, r) => I.DrawTextboxControlDesignerImage(g, r),
		["TrackbarImage"] = (g, r) => I.DrawTrackbarControlDesignerImage(g, r, false, 50),
	};

	public static IEnumerable<object[]> Names()
	{
		// Each case carries only the name; the theory looks the action up again, so test output
		// shows readable names.
		foreach (var name in Helpers.Keys)
			yield return new object[] { name };
	}

	/// <summary>Draws on a white 120x60 bitmap.</summary>
	static Bitmap Draw(Action<Graphics, Rectangle> draw, Rectangle r)
	{
		var b = new Bitmap(120, 60);
		using (var g = Graphics.FromImage(b))
		{
			g.Clear(Color.White);
			draw(g, r);
		}
		return b;
	}

	[Theory]
	[MemberData(nameof(Names))]
	public void HelperDrawsInsideItsRectangleOnly(string name)
	{
		var r = new Rectangle(10, 10, 100, 40);
		bool inside = false, outside = false;
		using (var b = Draw(Helpers[name], r))
			for (int x = 0; x < b.Width; x++)
				for (int y = 0; y < b.Height; y++)
					if (b.GetPixel(x, y).ToArgb() != Color.White.ToArgb())
					{
						// Any non-white pixel counts as drawn, anti-aliased edges included, so
						// even one pixel past the rectangle fails the case.
						if (r.Contains(x, y)) inside = true;
						else outside = true;
					}
		Assert.True(inside && !outside);
	}

	[Fact]
	public void FocusIsHighlightedAndDisabledTextIsGrey()
	{
		var r = new Rectangle(0, 0, 120, 60);
		int blue = Color.RoyalBlue.ToArgb();
		using (var focused = Draw((g, rect) => I.DrawNumericControlImage(g, rect, false, true, false), r))
		using (var plain = Draw((g, rect) => I.DrawNumericControlImage(g, rect, false, false, false), r))
		{
			// Pixel (0, 30) is on the left edge, halfway down; the focused image must be RoyalBlue
			// there and the plain one must not.
			Assert.Equal(blue, focused.GetPixel(0, 30).ToArgb());
			Assert.NotEqual(blue, plain.GetPixel(0, 30).ToArgb());
		}
		using (var enabled = Draw((g, rect) => F.DrawComboControlDropdownText(g, "Entry", rect, false), r))
		using (var disabled = Draw((g, rect) => F.DrawComboControlDropdownText(g, "Entry", rect, true), r))
			Assert.True(Input.Dark(enabled, 0, 120, 50) && !Input.Dark(disabled, 0, 120, 50));
	}
}
