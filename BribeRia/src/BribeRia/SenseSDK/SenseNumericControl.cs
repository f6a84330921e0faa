using System;
using System.Windows.Forms;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;
using System.ComponentModel;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A control for picking a numeric value between a minimum and a maximum.
	/// </summary>
	[DesktopCompatible(true)]
    [ApplyDeviceDefaults(null, "Size", false)]
	public class SenseNumericControl : Control
	{
		/// <summary>
		/// Subscribers get the new value as a plain int, not inside an EventArgs.
		/// </summary>
		public delegate void ValueChangedEventHandler(object sender, int value);
        public event ValueChangedEventHandler OnValueChanged;

		int min, max = 100, current;
		bool pressed;

		public SenseNumericControl()
		{
			SenseHelper.Attach(this);
		}

		/// <summary>
		/// Draws the control; the full-size twin draws through its own helpers.
		/// </summary>
		internal virtual void Draw(Graphics g, bool expanded)
		{
			Sense.SenseImage.DrawNumericControlImage(g, ClientRectangle, expanded, Focused, false);
			Sense.SenseFont.DrawNumericControlText(g, current.ToString(), ClientRectangle, Focused);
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
			Draw(e.Graphics, pressed);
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
			SenseHelper.Change(ref pressed, true, this);
		}

		/// <summary>
		/// Processes the mouse up event to indicate that the control is unpressed.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			SenseHelper.Change(ref pressed, false, this);
			if (ClientRectangle.Contains(e.Location)) // the upper half steps up, the lower half down
				Value = current + (e.Y < Height / 2 ? 1 : -1);
		}

        /// <summary>
        /// Maximum, Minimum and Value are separate setters; each one keeps Value between Minimum
        /// and Maximum. RefreshProperties.All makes the grid re-read all three after any one of
        /// them changes.
        /// </summary>
        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Maximum { get { return max; } set { max = value; Value = current; } }

        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Minimum { get { return min; } set { min = value; Value = current; } }

        /// <summary>
        /// Value is serialized into designer code like Minimum and Maximum.
        /// </summary>
        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Value
        {
            get { return current; }
            set
            {
                if (SenseHelper.Change(ref current, Math.Max(min, Math.Min(max, value)), this))
                    OnValueChanged?.Invoke(this, current);
            }
        }
        
		/// <summary>
		/// Enabled hides Control.Enabled, so a call made through a Control-typed reference still
		/// reaches the base property.
		/// </summary>
		public bool Enabled { get { return base.Enabled; } set { base.Enabled = value; Invalidate(); } }

        #region Disabled properties

		/// <summary>
		/// These members hide the Control members of the same name; they do not override them.
		/// Browsable(false) only removes them from the property grid.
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
