using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A text with an on-off switch at its right; a tap toggles it.
	/// </summary>
	public class SensePanelOnOffItem : SensePanelToggleItem<SensePanelOnOffItem.ItemStatus>
	{
		/// <summary>
		/// The switch's two positions.
		/// </summary>
		public enum ItemStatus
		{
			On,
			Off
		}

		public SensePanelOnOffItem() : base(ItemStatus.On, ItemStatus.Off)
		{
		}

		/// <summary>
		/// Kept for callers; the plain look switches at once.
		/// </summary>
		public bool ButtonAnimation { get; set; }

		public override void OnRender(Graphics g)
		{
			base.OnRender(g);
			var box = Box(ClientRectangle, 56, 26);
			Sense.SenseImage.DrawOnOffControlImage(g, box, Focused, true, IsOn);
			Sense.SenseFont.DrawOnOffPanelText(g, box, Focused, IsOn);
		}
	}
}
