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
        
		/// <summary>
		/// Processes the painting of the control's background.
		/// </summary>
		/// <param name="e">PaintEventArgs for painting.</param>
		protected override void OnPaintBackground(PaintEventArgs e)
		{
		}

		/// <summary>
		/// Processes the painting of the control.
		/// </summary>
		/// <param name="e">PaintEventArgs for painting.</param>
		protected override void OnPaint(PaintEventArgs e)
		{
		}
		
		/// <summary>
		/// Processes the onresize event.
		/// </summary>
		/// <param name="e">EventArgs for on resize.</param>
		protected override void OnResize(EventArgs e)
		{
		}

		/// <summary>
		/// Processes the mouse down event to indicate that the control is pressed.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseDown(MouseEventArgs e)
		{
		}

		/// <summary>
		/// Processes the mouse up event to indicate that the control is unpressed.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseUp(MouseEventArgs e)
		{
		}

        /// <summary>
        /// Maximum, Minimum and Value are separate setters, and nothing here keeps Value between
        /// the other two. RefreshProperties.All makes the grid re-read all three after any one of
        /// them changes.
        /// </summary>
        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Maximum { set { } }

        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Minimum { set { } }

        /// <summary>
        /// Value is serialized into designer code like Minimum and Maximum.
        /// </summary>
        [RefreshProperties(RefreshProperties.All)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Category("Appearance")]
        public int Value { set { } }
        
		/// <summary>
		/// Enabled hides Control.Enabled, so a call made through a Control-typed reference still
		/// reaches the base property.
		/// </summary>
		public bool Enabled { set { } }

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
