using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A text with a checkbox at its right; a tap checks or unchecks it.
	/// </summary>
	public class SensePanelCheckboxItem : SensePanelToggleItem<SensePanelCheckboxItem.ItemStatus>
	{
		/// <summary>
		/// Whether the box is checked.
		/// </summary>
		public enum ItemStatus
		{
			CheckedOn,
			UncheckedOff
		}

		public SensePanelCheckboxItem() : base(ItemStatus.CheckedOn, ItemStatus.UncheckedOff)
		{
		}

		public override void OnRender(Graphics g)
		{
			base.OnRender(g);
			bool on = IsOn;
			DrawAt(g, Box(ClientRectangle, 20, 20), d => Sense.SenseImage.DrawCheckboxControlDesignerImage(d, on, true));
		}
	}
}
