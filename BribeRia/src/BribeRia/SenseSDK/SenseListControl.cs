using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A finger-scrolled list of panel items, drawn one under the other.
	/// </summary>
	public class SenseListControl : Control
	{
		/// <summary>
		/// An item asks its list to act, such as to repaint.
		/// </summary>
		public delegate void RequestActionHandler(object sender);

		/// <summary>
		/// An item asks for the list that holds it.
		/// </summary>
		public delegate SenseListControl RequestParentHandler(object sender);

		/// <summary>
		/// What the list calls on each item it holds. Mouse and focus calls use the item's own
		/// coordinates; ClientRectangle is relative to the list and moves with scrolling.
		/// </summary>
		public interface ISenseListItem
		{
			Rectangle ClientRectangle { get; set; }
			int Height { get; set; }
			int Width { get; set; }
			int Index { get; set; }
			void OnRender(Graphics g);
			void OnMouseDown(int x, int y, ref bool RequireFullPaint);
			void OnMouseUp(int x, int y);
			void OnMouseMove(int x, int y);
			void OnGotFocus(int x, int y);
			void OnLostFocus(int x, int y);
			void OnResize();
			void OnHandleCreated();
			void OnHandleDisposed();
			void Dispose();
			event RequestActionHandler RequestAction;
			event RequestParentHandler RequestParent;
		}

		/// <summary>
		/// Finger travel in pixels before a press becomes a drag.
		/// </summary>
		const int DragSlop = 8;

		readonly List<ISenseListItem> items = new List<ISenseListItem>();
		readonly Timer glide = new Timer { Interval = 25 };
		ISenseListItem focused, pressed;
		int offset, downY, lastY, speed;
		bool dragging;

		public SenseListControl()
		{
			SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
				ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
			BackColor = Color.White;
			Velocity = 0.75f;
			glide.Tick += (s, e) =>
			{
				speed = (int)(speed * Velocity);
				if (speed == 0 || !Drag(speed))
					glide.Stop();
			};
		}

		internal IEnumerable<ISenseListItem> Items => items;

		/// <summary>
		/// Number of items in the list.
		/// </summary>
		public int Count => items.Count;

		/// <summary>
		/// Share of its speed a flicked list keeps at each step of its glide (0 to 1).
		/// </summary>
		public float Velocity { get; set; }

		/// <summary>
		/// Whether a bar at the right edge shows the visible part of a list taller than the control.
		/// </summary>
		public bool ShowScrollIndicator { get; set; }

		/// <summary>
		/// When true the list stops where the finger leaves it instead of gliding on.
		/// </summary>
		public bool IsSecondaryScrollType { get; set; }

		/// <summary>
		/// The item tapped last, or whose text box has focus; null for none.
		/// </summary>
		public ISenseListItem FocusedItem
		{
			get => focused;
			set => FocusItem(value, 0, 0);
		}

		/// <summary>
		/// Index of the first item shown; setting it scrolls that item to the top.
		/// </summary>
		public int TopIndex
		{
			get => Math.Max(0, items.FindIndex(i => i.ClientRectangle.Bottom > 0));
			set
			{
				offset = items.Take(value).Sum(i => i.Height);
				LayoutItems();
			}
		}

		/// <summary>
		/// Adds an item under the last one.
		/// </summary>
		public void AddItem(ISenseListItem item)
		{
			item.Index = items.Count;
			item.Width = ClientSize.Width;
			item.RequestAction += ItemRequestAction;
			item.RequestParent += ItemRequestParent;
			items.Add(item);
			if (IsHandleCreated)
				item.OnHandleCreated();
			LayoutItems();
		}

		/// <summary>
		/// Removes every item (without disposing them) and scrolls back to the top.
		/// </summary>
		public void Clear()
		{
			foreach (var item in items)
			{
				item.OnHandleDisposed();
				item.RequestAction -= ItemRequestAction;
				item.RequestParent -= ItemRequestParent;
			}
			items.Clear();
			focused = pressed = null;
			offset = 0;
			Invalidate();
		}

		/// <summary>
		/// Moves the content down by the given pixels (up when negative), past its ends if asked.
		/// </summary>
		public void ScrollList(int pixels)
		{
			offset -= pixels;
			LayoutItems();
		}

		void ItemRequestAction(object sender) => Invalidate();

		SenseListControl ItemRequestParent(object sender) => this;

		int ContentHeight => items.Sum(i => i.Height);

		ISenseListItem ItemAt(Point p) => items.FirstOrDefault(i => i.ClientRectangle.Contains(p));

		void FocusItem(ISenseListItem item, int x, int y)
		{
			if (item == focused)
				return;
			var old = focused;
			focused = item;
			old?.OnLostFocus(0, 0);
			item?.OnGotFocus(x, y);
			Invalidate();
		}

		/// <summary>
		/// Scrolls by a finger's move, kept within the content; false when it could not move.
		/// </summary>
		bool Drag(int dy)
		{
			int o = Math.Max(0, Math.Min(ContentHeight - ClientSize.Height, offset - dy));
			if (o == offset)
				return false;
			offset = o;
			LayoutItems();
			return true;
		}

		void LayoutItems()
		{
			int y = -offset;
			foreach (var item in items)
			{
				item.ClientRectangle = new Rectangle(0, y, ClientSize.Width, item.Height);
				y += item.Height;
			}
			Invalidate();
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			base.OnHandleCreated(e);
			foreach (var item in items)
				item.OnHandleCreated();
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			foreach (var item in items)
			{
				item.Width = ClientSize.Width;
				item.OnResize();
			}
			LayoutItems();
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			Focus();
			glide.Stop();
			downY = lastY = e.Y;
			dragging = false;
			bool full = false;
			pressed = ItemAt(e.Location);
			if (pressed != null)
			{
				var r = pressed.ClientRectangle;
				pressed.OnMouseDown(e.X - r.X, e.Y - r.Y, ref full);
			}
			if (full)
				Invalidate();
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (e.Button != MouseButtons.Left)
				return;
			dragging |= Math.Abs(e.Y - downY) > DragSlop;
			if (dragging)
			{
				speed = e.Y - lastY;
				Drag(speed);
			}
			lastY = e.Y;
			if (pressed != null)
			{
				var r = pressed.ClientRectangle;
				pressed.OnMouseMove(e.X - r.X, e.Y - r.Y);
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			var item = pressed;
			pressed = null;
			if (dragging)
			{
				if (!IsSecondaryScrollType && speed != 0)
					glide.Start();
			}
			else if (item != null && item == ItemAt(e.Location))
			{
				var r = item.ClientRectangle;
				FocusItem(item, e.X - r.X, e.Y - r.Y);
				item.OnMouseUp(e.X - r.X, e.Y - r.Y);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			var g = e.Graphics;
			g.Clear(BackColor);
			foreach (var item in items.Where(i => i.ClientRectangle.IntersectsWith(e.ClipRectangle)))
			{
				if (item == focused)
					Sense.SenseImage.DrawPanelItemSelectedImage(g, item.ClientRectangle);
				item.OnRender(g);
			}
			int content = ContentHeight, view = ClientSize.Height;
			if (ShowScrollIndicator && content > view)
				Sense.SenseImage.DrawScrollIndicator(g,
					new Rectangle(ClientSize.Width - 5, offset * view / content, 4, view * view / content));
			base.OnPaint(e);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				glide.Dispose();
				foreach (var item in items)
					item.Dispose();
			}
			base.Dispose(disposing);
		}
	}
}
