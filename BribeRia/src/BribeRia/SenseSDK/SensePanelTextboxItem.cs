using System;
using System.Drawing;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A label over a real TextBox, which the item places on its list over its own area.
	/// </summary>
	public class SensePanelTextboxItem : SensePanelItemBase
	{
		string label;

		public SensePanelTextboxItem() : base(52)
		{
			Textbox = new TextBox();
			Textbox.GotFocus += (s, e) =>
			{
				var list = List;
				if (list != null)
					list.FocusedItem = this;
				GotFocus?.Invoke(this, e);
			};
			Textbox.LostFocus += (s, e) => LostFocus?.Invoke(this, e);
		}

		/// <summary>
		/// Raised after the list has made this item its FocusedItem.
		/// </summary>
		public event EventHandler GotFocus;
		public event EventHandler LostFocus;

		/// <summary>
		/// The editing box; a child of the list while the item is in one.
		/// </summary>
		public TextBox Textbox { get; }

		public string LabelText
		{
			get => label;
			set => Set(ref label, value);
		}

		public string Text
		{
			get => Textbox.Text;
			set => Textbox.Text = value;
		}

		public override Rectangle ClientRectangle
		{
			get => base.ClientRectangle;
			set
			{
				base.ClientRectangle = value;
				Textbox.Bounds = new Rectangle(value.X + 6, value.Y + 22, value.Width - 12, value.Height - 26);
			}
		}

		public override void OnHandleCreated() => List?.Controls.Add(Textbox);

		public override void OnHandleDisposed() => Textbox.Parent?.Controls.Remove(Textbox);

		public override void OnGotFocus(int x, int y)
		{
			if (!Textbox.Focused)
				Textbox.Focus();
		}

		public override void OnRender(Graphics g)
		{
			var r = ClientRectangle;
			Sense.SenseFont.DrawTextboxPanelLabelText(g, LabelText, new Rectangle(r.X + 6, r.Y + 2, r.Width - 12, 18), Focused);
			base.OnRender(g);
		}

		public override void Dispose() => Textbox.Dispose();
	}
}
