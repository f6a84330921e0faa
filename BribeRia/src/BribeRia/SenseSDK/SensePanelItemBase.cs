using System;
using System.Collections.Generic;
using System.Drawing;
using BribeRia.SenseSDK.DrawingCE;
using static BribeRia.SenseSDK.SenseListControl;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// What the panel items share: their place in the list, Enabled, the requests to the list,
	/// and the tap that an enabled item turns into its own action.
	/// </summary>
	public abstract class SensePanelItemBase : ISenseListItem
	{
		bool enabled = true;

		protected SensePanelItemBase(int height)
		{
			Height = height;
		}

		public virtual Rectangle ClientRectangle { get; set; }
		public int Height { get; set; }
		public int Width { get; set; }
		public int Index { get; set; }
		public object Tag { get; set; }

		/// <summary>
		/// A disabled item ignores taps and draws its texts gray.
		/// </summary>
		public bool Enabled
		{
			get => enabled;
			set => Set(ref enabled, value);
		}

		public event RequestActionHandler RequestAction;
		public event RequestParentHandler RequestParent;

		/// <summary>
		/// The list holding the item, or null.
		/// </summary>
		protected SenseListControl List => RequestParent?.Invoke(this);

		protected bool Focused => List?.FocusedItem == this;

		/// <summary>
		/// The item's area in its own coordinates.
		/// </summary>
		protected Rectangle Bounds => new Rectangle(Point.Empty, ClientRectangle.Size);

		protected void Repaint() => RequestAction?.Invoke(this);

		/// <summary>
		/// Stores a drawn value and asks the list to repaint; false when the value was already so.
		/// </summary>
		protected bool Set<T>(ref T field, T value)
		{
			if (EqualityComparer<T>.Default.Equals(field, value))
				return false;
			field = value;
			Repaint();
			return true;
		}

		/// <summary>
		/// Draws the separator under the item; items draw their parts before calling it.
		/// </summary>
		public virtual void OnRender(Graphics g) => Sense.SenseImage.DrawPanelSeparatorImage(g, ClientRectangle);

		public void OnMouseUp(int x, int y)
		{
			if (!Enabled)
				return;
			OnTap(x, y);
			Repaint();
		}

		/// <summary>
		/// A tap on the enabled item, in its own coordinates.
		/// </summary>
		protected virtual void OnTap(int x, int y)
		{
		}

		public virtual void OnMouseDown(int x, int y, ref bool RequireFullPaint)
		{
		}

		public virtual void OnMouseMove(int x, int y)
		{
		}

		public virtual void OnGotFocus(int x, int y)
		{
		}

		public virtual void OnLostFocus(int x, int y)
		{
		}

		public virtual void OnResize()
		{
		}

		public virtual void OnHandleCreated()
		{
		}

		public virtual void OnHandleDisposed()
		{
		}

		public virtual void Dispose()
		{
		}

		/// <summary>
		/// Draws primary text (alone, centred) or primary over secondary text.
		/// </summary>
		/// <param name="paired">Leaves room on the right for the item's switch or buttons.</param>
		internal static void DrawTexts(Graphics g, Rectangle r, string primary, string secondary,
			bool paired, bool disabled, bool thumbnail = false)
		{
			var top = string.IsNullOrEmpty(secondary) ? r : new Rectangle(r.X, r.Y + 2, r.Width, r.Height / 2 - 2);
			Sense.SenseFont.DrawPanelPrimaryText(g, primary, top, r.Height, r.Width, thumbnail, paired, disabled);
			if (top != r)
				Sense.SenseFont.DrawPanelSecondaryText(g, secondary,
					new Rectangle(r.X, top.Bottom, r.Width, r.Bottom - top.Bottom - 2), r.Height, r.Width, thumbnail, paired, disabled);
		}

		/// <summary>
		/// A box of the given size at the right of the area, centred vertically.
		/// </summary>
		internal static Rectangle Box(Rectangle r, int width, int height) =>
			new Rectangle(r.Right - width - 6, r.Y + (r.Height - height) / 2, width, height);

		/// <summary>
		/// Runs a helper that draws at the origin (radio, checkbox) with the origin at the box.
		/// </summary>
		internal static void DrawAt(Graphics g, Rectangle box, Action<Graphics> draw)
		{
			var state = g.Save();
			g.TranslateTransform(box.X, box.Y);
			draw(g);
			g.Restore(state);
		}
	}
}
