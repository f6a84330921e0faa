using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A push button showing its Text; a tap raises Click.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseButtonControl : Control
	{
		bool pressed;

		public SenseButtonControl()
		{
			SenseHelper.Attach(this);
			// Click comes from OnMouseUp alone, not from the window's own click handling as well.
			SetStyle(ControlStyles.StandardClick | ControlStyles.StandardDoubleClick, false);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseImage.DrawButtonControlImage(e.Graphics, ClientRectangle, pressed, false, Focused);
			Sense.SenseFont.DrawButtonControlText(e.Graphics, Text, ClientRectangle, pressed, Focused);
			base.OnPaint(e);
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			SenseHelper.Change(ref pressed, true, this);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			SenseHelper.Change(ref pressed, false, this);
			if (ClientRectangle.Contains(e.Location))
				OnClick(e);
		}
	}
}
