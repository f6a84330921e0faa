using System;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A dark title band, usually docked at the top of a form, that draws its Text.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseHeaderControl : Control
	{
		public SenseHeaderControl()
		{
			SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
				ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
		}

		/// <summary>
		/// Processes the painting of the control.
		/// </summary>
		/// <param name="e">PaintEventArgs for painting.</param>
		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseImage.DrawHeaderControlImage(e.Graphics, Height, 0);
			Sense.SenseFont.DrawHeaderControlText(e.Graphics, Text, ClientRectangle);
			base.OnPaint(e);
		}

		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			Invalidate();
		}
	}
}
