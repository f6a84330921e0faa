/*
 * Checks the header's painting by calling its protected OnPaint through a subclass that renders
 * into a bitmap, then samples a point on the band near its right end and a row through the text.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using BribeRia.SenseSDK;
using Xunit;

public class HeaderControlTests
{
	class Header : SenseHeaderControl
	{
		public Bitmap Shot()
		{
			var bitmap = new Bitmap(Width, Height);
			using (var g = Graphics.FromImage(bitmap))
				OnPaint(new PaintEventArgs(g, ClientRectangle));
			return bitmap;
		}
	}

	[Fact]
	public void The_header_draws_its_text_on_a_dark_band()
	{
		using (var header = new Header { Text = "YAGPS Settings", Size = new Size(240, 25) })
		using (var shot = header.Shot())
		{
			Assert.Equal(Color.FromArgb(64, 64, 64).ToArgb(), shot.GetPixel(230, 2).ToArgb());
			// Row 12 lies near the middle of the 25-pixel band; a pixel brighter than 0.8 in
			// columns 6 to 85 shows light text on the dark band.
			Assert.Contains(Enumerable.Range(6, 80), x => shot.GetPixel(x, 12).GetBrightness() > 0.8f);
		}
	}
}
