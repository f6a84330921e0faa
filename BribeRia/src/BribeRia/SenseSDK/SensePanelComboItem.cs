using System.Collections.Generic;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A label over the selected one of its Items; a tap selects the next item, after the last
	/// the first.
	/// </summary>
	public class SensePanelComboItem : SensePanelItemBase
	{
		/// <summary>
		/// One choice: the Text shown and the Value it stands for.
		/// </summary>
		public class Item
		{
			public Item()
			{
			}

			public Item(string text, object value)
			{
				Text = text;
				Value = value;
			}

			public string Text { get; set; }
			public object Value { get; set; }
		}

		string label;
		int index = -1;

		public SensePanelComboItem() : base(44)
		{
		}

		public string LabelText
		{
			get => label;
			set => Set(ref label, value);
		}

		public List<Item> Items { get; } = new List<Item>();

		Item Selected => index >= 0 && index < Items.Count ? Items[index] : null;

		/// <summary>
		/// Text of the selected item (null for none); setting it selects the item with that Text.
		/// </summary>
		public string SelectedText
		{
			get => Selected?.Text;
			set => Set(ref index, Items.FindIndex(i => i.Text == value));
		}

		/// <summary>
		/// Value of the selected item (null for none); setting it selects the item with that Value.
		/// </summary>
		public object SelectedValue
		{
			get => Selected?.Value;
			set => Set(ref index, Items.FindIndex(i => Equals(i.Value, value)));
		}

		protected override void OnTap(int x, int y)
		{
			if (Items.Count > 0)
				index = (index + 1) % Items.Count;
		}

		public override void OnRender(Graphics g)
		{
			var r = ClientRectangle;
			Sense.SenseFont.DrawComboPanelLabelText(g, LabelText, new Rectangle(r.X + 6, r.Y + 2, r.Width - 12, 16), Focused);
			Sense.SenseFont.DrawPanelPrimaryText(g, Selected?.Text, new Rectangle(r.X, r.Y + 18, r.Width, r.Height - 20),
				r.Height, r.Width, false, false, !Enabled);
			base.OnRender(g);
		}
	}
}
