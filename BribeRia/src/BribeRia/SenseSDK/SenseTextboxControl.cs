/*
 * Wraps a borderless TextBox in a control that paints a frame around it, with the frame's border
 * reflecting whether the inner box has focus. The inner box fills the control inset by four pixels
 * on each side and is placed again on every layout. Its text changes are raised again as the
 * control's own, and its focus changes repaint the frame. The listed TextBox properties read and
 * write the inner box directly, so the control keeps no copy of their values.
 */
using System.Drawing;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A framed, borderless TextBox; the TextBox members below pass through to it.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseTextboxControl : Control
	{
		readonly TextBox box = new TextBox { BorderStyle = BorderStyle.None };

		public SenseTextboxControl()
		{
			SenseHelper.Attach(this);
			// Focus goes to the TextBox inside; the frame shows it.
			SetStyle(ControlStyles.Selectable, false);
			// Raising the change again lets handlers of the control's own TextChanged see edits
			// typed into the inner box.
			box.TextChanged += (s, e) => OnTextChanged(e);
			// The repaint redraws the frame so that SenseHelper.Border is called again with the
			// current value of box.Focused.
			box.GotFocus += (s, e) => Invalidate();
			box.LostFocus += (s, e) => Invalidate();
			Controls.Add(box);
		}

		public bool AcceptsReturn { get { return box.AcceptsReturn; } set { box.AcceptsReturn = value; } }
		public bool AcceptsTab { get { return box.AcceptsTab; } set { box.AcceptsTab = value; } }
		public bool HideSelection { get { return box.HideSelection; } set { box.HideSelection = value; } }
		public int MaxLength { get { return box.MaxLength; } set { box.MaxLength = value; } }
		public bool Multiline { get { return box.Multiline; } set { box.Multiline = value; } }
		public char PasswordChar { get { return box.PasswordChar; } set { box.PasswordChar = value; } }
		public bool ReadOnly { get { return box.ReadOnly; } set { box.ReadOnly = value; } }
		public ScrollBars ScrollBars { get { return box.ScrollBars; } set { box.ScrollBars = value; } }
		public HorizontalAlignment TextAlign { get { return box.TextAlign; } set { box.TextAlign = value; } }
		public bool WordWrap { get { return box.WordWrap; } set { box.WordWrap = value; } }
		public override string Text { get { return box.Text; } set { box.Text = value; } }

		protected override void OnLayout(LayoutEventArgs e)
		{
			base.OnLayout(e);
			// For example, a 100x30 client area gives the box (4, 4, 92, 22), which leaves a
			// four-pixel margin where the painted frame stays visible.
			box.Bounds = Rectangle.Inflate(ClientRectangle, -4, -4);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			// The frame is painted before base.OnPaint, so Paint handlers draw over it.
			SenseHelper.Box(e.Graphics, ClientRectangle, SenseHelper.Back, SenseHelper.Border(box.Focused));
			base.OnPaint(e);
		}
	}
}
