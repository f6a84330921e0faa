using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A check box; a tap toggles its Status.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseCheckboxControl : Control
	{
		/// <summary>
		/// Whether the box is checked.
		/// </summary>
		public enum ItemStatus
		{
			CheckedOn,
			UncheckedOff
		}

		/// <summary>
		/// The handler receives the new status, as for SenseOnOffControl.
		/// </summary>
		public delegate void StatusEventHandler(object sender, ItemStatus status);
		public event StatusEventHandler OnStatusChanged;

		ItemStatus status = ItemStatus.UncheckedOff;

		public SenseCheckboxControl()
		{
			SenseHelper.Attach(this);
		}

		public ItemStatus Status
		{
			get { return status; }
			set { if (SenseHelper.Change(ref status, value, this)) OnStatusChanged?.Invoke(this, value); }
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseImage.DrawCheckboxControlDesignerImage(e.Graphics, status == ItemStatus.CheckedOn, false);
			base.OnPaint(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (ClientRectangle.Contains(e.Location))
				Status = status == ItemStatus.CheckedOn ? ItemStatus.UncheckedOff : ItemStatus.CheckedOn;
		}
	}
}
