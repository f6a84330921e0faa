using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A band with a title that heads the items under it.
	/// </summary>
	public class SensePanelDividerItem : SensePanelItemBase
	{
		string text;

		public SensePanelDividerItem() : base(22)
		{
		}

		public string Text
		{
			get => text;
			set => Set(ref text, value);
		}

		public override void OnRender(Graphics g)
		{
			Sense.SenseImage.DrawPanelDividerImage(g, Height, ClientRectangle.Y);
			Sense.SenseFont.DrawPanelDividerText(g, Text, ClientRectangle);
		}
	}
}
