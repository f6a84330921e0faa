using System.Collections.Generic;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A text item with a two-state Status at its right; a tap flips it and raises OnStatusChanged.
	/// </summary>
	/// <typeparam name="TStatus">The item's own status enum.</typeparam>
	public abstract class SensePanelToggleItem<TStatus> : SensePanelItem
	{
		readonly TStatus on, off;
		TStatus status;

		/// <summary>
		/// The handler receives the item and its new status.
		/// </summary>
		public delegate void StatusEventHandler(object sender, TStatus status);
		public event StatusEventHandler OnStatusChanged;

		/// <param name="on">The checked or switched-on status.</param>
		/// <param name="off">The other status, which a new item has.</param>
		protected SensePanelToggleItem(TStatus on, TStatus off) : base(true)
		{
			this.on = on;
			this.off = off;
			status = off;
		}

		public TStatus Status
		{
			get => status;
			set
			{
				if (Set(ref status, value))
					OnStatusChanged?.Invoke(this, value);
			}
		}

		protected bool IsOn => EqualityComparer<TStatus>.Default.Equals(status, on);

		protected override void OnTap(int x, int y)
		{
			Status = IsOn ? off : on;
			base.OnTap(x, y);
		}
	}
}
