using System;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A text with minus and plus buttons at its right around Value; a tap on minus or plus steps
	/// Value by one within Minimum..Maximum.
	/// </summary>
	public class SensePanelNumericItem : SensePanelItem
	{
		const int ButtonWidth = 32;

		/// <summary>
		/// Subscribers get the item and its new value.
		/// </summary>
		public delegate void ValueChangedEventHandler(object sender, int value);
		public event ValueChangedEventHandler OnValueChanged;

		int value, minimum, maximum = 999;

		public SensePanelNumericItem() : base(true)
		{
		}

		/// <summary>
		/// Setting a bound moves Value inside it (0 to 999 by default).
		/// </summary>
		public int Maximum
		{
			get => maximum;
			set
			{
				maximum = value;
				Value = this.value;
			}
		}

		public int Minimum
		{
			get => minimum;
			set
			{
				minimum = value;
				Value = this.value;
			}
		}

		/// <summary>
		/// Kept within Minimum..Maximum; OnValueChanged is raised whenever it changes.
		/// </summary>
		public int Value
		{
			get => value;
			set
			{
				if (Set(ref this.value, Math.Max(minimum, Math.Min(maximum, value))))
					OnValueChanged?.Invoke(this, this.value);
			}
		}

		protected override void OnTap(int x, int y)
		{
			var box = Box(Bounds, 3 * ButtonWidth, 30);
			if (x >= box.X && x < box.X + ButtonWidth)
				Value--;
			else if (x >= box.Right - ButtonWidth)
				Value++;
			base.OnTap(x, y);
		}

		public override void OnRender(Graphics g)
		{
			base.OnRender(g);
			var box = Box(ClientRectangle, 3 * ButtonWidth, 30);
			Sense.SenseImage.DrawPanelNumericImageState(g, box, !Enabled, Focused);
			Sense.SenseFont.DrawPanelNumericText(g, Value.ToString(), Rectangle.Inflate(box, -ButtonWidth, 0), !Enabled);
		}
	}
}
