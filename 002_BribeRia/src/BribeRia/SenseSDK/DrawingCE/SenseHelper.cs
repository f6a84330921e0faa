using System;
using System.Drawing;
using System.Windows.Forms;

namespace BribeRia.SenseSDK.DrawingCE
{
	/// <summary>
	/// The one plain look shared by the Sense helpers and the controls: colours, text, boxes.
	/// </summary>
	internal static class SenseHelper
	{
		internal static readonly Color Fore = Color.Black, Back = Color.White, Line = Color.Gray,
			Focus = Color.RoyalBlue, Pressed = Color.LightGray;

		internal static Color TextColor(bool focused, bool disabled)
		{
			return disabled ? Line : focused ? Focus : Fore;
		}

		/// <summary>
		/// Draws text in a sans-serif font of the given pixel size; multi-line text wraps from the top.
		/// </summary>
		internal static void Text(Graphics g, string text, Rectangle r, Color color, float size = 12,
			bool bold = false, HorizontalAlignment align = HorizontalAlignment.Center, bool multiLine = false)
		{
			using (var font = new Font(FontFamily.GenericSansSerif, size, bold ? FontStyle.Bold : FontStyle.Regular, GraphicsUnit.Pixel))
			using (var brush = new SolidBrush(color))
			using (var format = new StringFormat(multiLine ? 0 : StringFormatFlags.NoWrap))
			{
				format.Alignment = align == HorizontalAlignment.Left ? StringAlignment.Near
					: align == HorizontalAlignment.Right ? StringAlignment.Far : StringAlignment.Center;
				format.LineAlignment = multiLine ? StringAlignment.Near : StringAlignment.Center;
				format.Trimming = StringTrimming.EllipsisCharacter;
				g.DrawString(text ?? "", font, brush, r, format);
			}
		}

		internal static void Box(Graphics g, Rectangle r, Color fill, Color border)
		{
			using (var brush = new SolidBrush(fill))
				g.FillRectangle(brush, r);
			using (var pen = new Pen(border))
				g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
		}

		/// <summary>
		/// Fills a triangle pointing up or down, centred in r and as tall as r.
		/// </summary>
		internal static void Arrow(Graphics g, Rectangle r, bool up, Color color)
		{
			int x = r.X + r.Width / 2, h = r.Height, top = r.Y, bottom = r.Bottom;
			using (var brush = new SolidBrush(color))
				g.FillPolygon(brush, up
					? new[] { new Point(x - h, bottom), new Point(x + h, bottom), new Point(x, top) }
					: new[] { new Point(x - h, top), new Point(x + h, top), new Point(x, bottom) });
		}

		/// <summary>
		/// Repaints c when its focus, size, text or enabled state changes, and greys it while disabled
		/// (the grey is laid over in the Paint event, which the controls raise after drawing).
		/// </summary>
		internal static void Attach(Control c)
		{
			EventHandler repaint = (s, e) => c.Invalidate();
			c.GotFocus += repaint;
			c.LostFocus += repaint;
			c.Resize += repaint;
			c.TextChanged += repaint;
			c.EnabledChanged += repaint;
			c.Paint += (s, e) =>
			{
				if (!c.Enabled)
					using (var brush = new SolidBrush(Color.FromArgb(128, Color.Silver)))
						e.Graphics.FillRectangle(brush, c.ClientRectangle);
			};
		}

		/// <summary>
		/// Stores value in field and repaints c; false when the value was already there.
		/// </summary>
		internal static bool Change<T>(ref T field, T value, Control c)
		{
			if (Equals(field, value))
				return false;
			field = value;
			c.Invalidate();
			return true;
		}
	}
}
