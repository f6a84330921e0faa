using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// The full-size twin of SenseNumericControl: the same stepping, drawn through the FS helpers.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseNumericFSControl : SenseNumericControl
	{
		internal override void Draw(Graphics g, bool expanded)
		{
			Sense.SenseImage.DrawNumericFSControlImage(g, ClientRectangle, expanded, Focused, false);
			Sense.SenseFont.DrawNumericFSControlText(g, Value.ToString(), ClientRectangle, Focused);
		}
	}
}
