using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// Shows its Text, aligned by TextAlign; text with line breaks wraps from the top.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseLabelControl : Control
	{
		HorizontalAlignment align;

		public SenseLabelControl()
		{
			SenseHelper.Attach(this);
		}

		public HorizontalAlignment TextAlign
		{
			get { return align; }
			set { SenseHelper.Change(ref align, value, this); }
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseFont.DrawLabelControlText(e.Graphics, Text, ClientRectangle, align, Text.Contains("\n"));
			base.OnPaint(e);
		}
	}
}
