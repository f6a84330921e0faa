using System.Drawing;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A list item with a primary text and, under it, an optional secondary text.
	/// </summary>
	public class SensePanelItem : SensePanelItemBase
	{
		readonly bool paired;
		string primary, secondary;

		/// <summary>
		/// The tapped item arrives as object.
		/// </summary>
		public delegate void ClickEventHandler(object sender);
		public event ClickEventHandler OnClick;

		public SensePanelItem() : this(false)
		{
		}

		/// <param name="paired">Whether a switch or buttons sit at the item's right.</param>
		protected SensePanelItem(bool paired) : base(40)
		{
			this.paired = paired;
		}

		public string PrimaryText
		{
			get => primary;
			set => Set(ref primary, value);
		}

		public string SecondaryText
		{
			get => secondary;
			set => Set(ref secondary, value);
		}

		protected override void OnTap(int x, int y) => OnClick?.Invoke(this);

		public override void OnRender(Graphics g)
		{
			DrawTexts(g, ClientRectangle, PrimaryText, SecondaryText, paired, !Enabled);
			base.OnRender(g);
		}
	}
}
