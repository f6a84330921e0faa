using System;
using System.Drawing;
using System.Windows.Forms;
using System.Media;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A general layered form that supports mouse events for the samples.
	/// </summary>
	public class ITranslucentForm : Form
	{
		/// <summary>
		/// The render handler gets only the Graphics to draw on, with no sender.
		/// </summary>
		public delegate void OnRenderEventHandler(Graphics g);
		/// <summary>
		/// The mouse handlers get bare x and y coordinates instead of MouseEventArgs, so the button
		/// and click count are not passed on.
		/// </summary>
		public delegate void OnMouseDownEventHandler(object sender, int x, int y);
		public delegate void OnMouseUpEventHandler(object sender, int x, int y);
		public delegate void OnMouseClickEventHandler(object sender);

        /// <summary>
		/// Raises the click event of the TForm's.
		/// </summary>
		/// <param name="e">EventArgs for click</param>
		protected override void OnClick(EventArgs e)
		{
			base.OnClick(e);
			OnSenseClick?.Invoke(this);
        }
		/// <summary>
		/// The event handler for the Translucent Form's MouseDown event
		/// </summary>
		public event OnMouseDownEventHandler OnSenseMouseDown;
		/// <summary>
		/// Raises the mouse down event of the TForm's.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse down.</param>
		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			OnSenseMouseDown?.Invoke(this, e.X, e.Y);
		}

		/// <summary>
		/// The event handler for the Translucent Form's MouseUp event
		/// </summary>
		public event OnMouseUpEventHandler OnSenseMouseUp;

		/// <summary>
		/// Raises the mouse up event of the TForm's.
		/// </summary>
		/// <param name="e">MouseEventArgs for mouse up.</param>
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			OnSenseMouseUp?.Invoke(this, e.X, e.Y);
		}
		
        /// <summary>
        /// OnRender is an event, not an override of a Form method. It is null until a handler
        /// subscribes.
        /// </summary>
        public event OnRenderEventHandler OnRender;
		
		/// <summary>
		/// OnSenseClick is separate from the Form's own Click event. It carries only the sender.
		/// </summary>
		public event OnMouseClickEventHandler OnSenseClick;
		
		/// <summary>
		/// Raises the OnPaintBackground event of the TForm's.
		/// </summary>
		/// <param name="e"></param>
		protected override void OnPaintBackground(PaintEventArgs e)
		{
			base.OnPaintBackground(e);
		}

		/// <summary>
		/// Raises the paint event of the TForm's.
		/// </summary>
		/// <param name="e">PaintEventArgs for paint</param>
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			OnRender?.Invoke(e.Graphics);
		}
	}
}
