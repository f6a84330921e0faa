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
		/// <summary>
		/// Room kept at a panel item's right for its switch, box or buttons.
		/// </summary>
		internal const int PairedWidth = 104;

		internal static readonly Color Fore = Color.Black, Back = Color.White, Line = Color.Gray,
			Focus = Color.RoyalBlue, Pressed = Color.LightGray, Dark = Color.FromArgb(64, 64, 64),
			Light = Color.Gainsboro, Highlight = Color.FromArgb(200, 220, 250), On = Color.FromArgb(60, 160, 60);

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

		internal static Color Border(bool focused)
		{
			return focused ? Focus : Line;
		}

		/// <summary>
		/// The part of a panel item's row left for its texts.
		/// </summary>
		internal static Rectangle TextArea(Rectangle r, int itemHeight, int itemWidth, bool thumbnail, bool paired)
		{
			int left = r.X + 6 + (thumbnail ? itemHeight : 0);
			return new Rectangle(left, r.Y, r.X + itemWidth - (paired ? PairedWidth : 6) - left, r.Height);
		}

		internal static void Fill(Graphics g, Color color, RectangleF r)
		{
			using (var brush = new SolidBrush(color))
				g.FillRectangle(brush, r);
		}

		/// <summary>
		/// A band across the whole width being drawn.
		/// </summary>
		internal static void Band(Graphics g, Color color, int height, int top)
		{
			Fill(g, color, new RectangleF(0, top, g.VisibleClipBounds.Right, height));
		}

		internal static void Box(Graphics g, Rectangle r, Color fill, Color border)
		{
			Fill(g, fill, r);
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
