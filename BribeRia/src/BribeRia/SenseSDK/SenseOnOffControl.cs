using System;
using System.Windows.Forms;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;
using System.ComponentModel;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// An On-Off switch that looks like a blackberry button.
	/// </summary>
	[DesktopCompatible(true)]
    [ApplyDeviceDefaults(null, "Size", false)]
    public class SenseOnOffControl : Control
    {
		/// <summary>
		/// The switch's two positions.
		/// </summary>
		public enum ItemStatus
		{
			ToggleOn,
			ToggleOff
		}

		/// <summary>
		/// The handler receives the new status as type ItemStatus, the same type as the Status property.
		/// </summary>
		public delegate void StatusEventHandler(object sender, ItemStatus status);
		public event StatusEventHandler OnStatusChanged;

		ItemStatus status = ItemStatus.ToggleOff;

		public SenseOnOffControl()
		{
			SenseHelper.Attach(this);
		}
       
		/// <summary>
		/// Processes the painting of the control's background.
		/// </summary>
		/// <param name="e">PaintEventArgs for painting.</param>
		protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
        }

		/// <summary>
		/// Processes the painting of the control.
		/// </summary>
		/// <param name="e">PaintEventArgs for painting.</param>
		protected override void OnPaint(PaintEventArgs e)
        {
            Sense.SenseImage.DrawOnOffControlImage(e.Graphics, ClientRectangle, Focused, false, status == ItemStatus.ToggleOn);
            Sense.SenseFont.DrawOnOffControlText(e.Graphics, ClientRectangle, Focused, status == ItemStatus.ToggleOn);
            base.OnPaint(e);
        }

        /// <summary>
		/// Processes the onresize event.
		/// </summary>
		/// <param name="e">EventArgs for on resize.</param>
		protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
        }

		/// <summary>
		/// Processes the mouse down event to indicate that the control is pressed.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
        }

		/// <summary>
		/// Processes the mouse up event to indicate that the control is unpressed.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (ClientRectangle.Contains(e.Location))
                Status = status == ItemStatus.ToggleOn ? ItemStatus.ToggleOff : ItemStatus.ToggleOn;
        }

		/// <summary>
		/// RefreshProperties.All makes the designer re-read every property after Status changes.
		/// Visible serialization writes the value into the form's designer code.
		/// </summary>
		[RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public ItemStatus Status
        {
            get { return status; }
            set { if (SenseHelper.Change(ref status, value, this)) OnStatusChanged?.Invoke(this, value); }
        }

		/// <summary>
		/// Enabled hides Control.Enabled rather than overriding it. A call made through a
		/// Control-typed reference still reaches the base property.
		/// </summary>
		public bool Enabled { get { return base.Enabled; } set { base.Enabled = value; Invalidate(); } }

        #region Disabled properties

		/// <summary>
		/// These new virtual members only hide the Control members; code holding a Control
		/// reference still uses the base ones. Browsable(false) takes them off the property grid.
		/// </summary>
		[Browsable(false)]
        public new virtual string Text { set { } }

		[Browsable(false)]
        public new virtual Color ForeColor { set { } }
        
		[Browsable(false)]
        public new virtual Color BackColor { set { } }

		[Browsable(false)]
        public new virtual DockStyle Dock { set { } }

		[Browsable(false)]
        public new virtual Font Font { set { } }

        #endregion
    }
}
