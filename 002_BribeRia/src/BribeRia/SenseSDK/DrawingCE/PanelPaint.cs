using System.Drawing;

namespace BribeRia.SenseSDK.DrawingCE
{
	/// <summary>
	/// The plain colours and primitives behind the panel, header and scroll helpers of Sense.
	/// </summary>
	internal static class PanelPaint
	{
		/// <summary>
		/// Room kept at a panel item's right for its switch, box or buttons.
		/// </summary>
		internal const int PairedWidth = 104;

		internal static readonly Color Dark = Color.FromArgb(64, 64, 64), Light = Color.Gainsboro,
			Highlight = Color.FromArgb(200, 220, 250), On = Color.FromArgb(60, 160, 60), Focus = Color.RoyalBlue;

		/// <summary>
		/// One line of text in a Tahoma font (or the system's stand-in for it), trimmed to fit.
		/// </summary>
		internal static void Text(Graphics g, string text, Rectangle r, float size, FontStyle style, Color color,
			StringAlignment align = StringAlignment.Near)
		{
			using (var font = new Font("Tahoma", size, style))
			using (var brush = new SolidBrush(color))
			using (var format = new StringFormat(StringFormatFlags.NoWrap)
				{ Alignment = align, LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter })
				g.DrawString(text ?? "", font, brush, r, format);
		}

		/// <summary>
		/// The part of an item's row left for its texts.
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
		internal static void Band(Graphics g, Color color, int height, int top) =>
			Fill(g, color, new RectangleF(0, top, g.VisibleClipBounds.Right, height));

		internal static void Box(Graphics g, Rectangle r, Color fill, Color line)
		{
			Fill(g, fill, r);
			using (var pen = new Pen(line))
				g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
		}
	}
}
