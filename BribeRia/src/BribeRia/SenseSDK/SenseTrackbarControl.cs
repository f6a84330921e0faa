using System;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A bar showing Value from 0 to 100; pressing or dragging on it moves Value to the finger.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseTrackbarControl : Control
	{
		/// <summary>
		/// Subscribers get the new value as a plain int, as for SenseNumericControl.
		/// </summary>
		public delegate void ValueChangedEventHandler(object sender, int value);
		public event ValueChangedEventHandler OnValueChanged;

		int current;

		public SenseTrackbarControl()
		{
			SenseHelper.Attach(this);
		}

		public int Value
		{
			get { return current; }
			set
			{
				if (SenseHelper.Change(ref current, Math.Max(0, Math.Min(100, value)), this))
					OnValueChanged?.Invoke(this, current);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseImage.DrawTrackbarControlDesignerImage(e.Graphics, ClientRectangle, Focused, current);
			base.OnPaint(e);
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			Follow(e);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (e.Button == MouseButtons.Left)
				Follow(e);
		}

		void Follow(MouseEventArgs e)
		{
			Value = e.X * 100 / Math.Max(1, Width);
		}
	}
}
