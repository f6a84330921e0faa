using System;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A text over a bar that shows Value, from 0 (empty) to 100 (full).
	/// </summary>
	public class SensePanelTrackbarItem : SensePanelItemBase
	{
		string text;
		int value;

		public SensePanelTrackbarItem() : base(40)
		{
		}

		public string Text
		{
			get => text;
			set => Set(ref text, value);
		}

		/// <summary>
		/// Values outside 0 to 100 are kept but drawn as an empty or full bar.
		/// </summary>
		public int Value
		{
			get => value;
			set => Set(ref this.value, value);
		}

		public override void OnRender(Graphics g)
		{
			var r = ClientRectangle;
			Sense.SenseFont.DrawPanelPrimaryText(g, Text, new Rectangle(r.X, r.Y + 2, r.Width, r.Height / 2 - 2),
				r.Height, r.Width, false, false, !Enabled);
			var bar = new Rectangle(r.X + 6, r.Y + r.Height / 2 + 4, r.Width - 12, r.Height / 2 - 10);
			Sense.SenseImage.DrawPanelTrackbarImageBase(g, bar, Focused);
			using (var fill = new SolidBrush(Enabled ? Color.SteelBlue : Color.Silver))
				g.FillRectangle(fill, bar.X + 1, bar.Y + 1, (bar.Width - 2) * Math.Max(0, Math.Min(100, Value)) / 100, bar.Height - 2);
			base.OnRender(g);
		}
	}
}
