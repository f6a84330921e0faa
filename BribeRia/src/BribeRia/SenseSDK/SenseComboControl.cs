/*
 * Shows the selected entry of Items. A tap opens a ListBox that is parented to the form rather
 * than to the control, so it can extend past the control's bounds. The ListBox is made on the
 * first drop-down and reused; each opening refills it from Items. A click on a row writes
 * SelectedIndex and closes the list. SelectedIndex raises OnSelectedIndexChanged and repaints only
 * when the value actually changes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.CompactFramework.Design;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// Shows the selected entry of Items; a tap drops down a list of at most MaxDropdowns rows on
	/// the form, and a tap on a row selects it.
	/// </summary>
	[DesktopCompatible(true)]
	[ApplyDeviceDefaults(null, "Size", false)]
	public class SenseComboControl : Control
	{
		public delegate void SelectedIndexChangedEventHandler(object sender, int index);
		public event SelectedIndexChangedEventHandler OnSelectedIndexChanged;

		int index = -1;
		ListBox list;

		public SenseComboControl()
		{
			SenseHelper.Attach(this);
		}

		public List<SensePanelComboItem.Item> Items { get; } = new List<SensePanelComboItem.Item>();

		/// <summary>
		/// How many rows the drop-down shows at once; more scroll.
		/// </summary>
		public int MaxDropdowns { get; set; } = 4;

		public int SelectedIndex
		{
			get { return index; }
			set { if (SenseHelper.Change(ref index, value, this)) OnSelectedIndexChanged?.Invoke(this, value); }
		}

		public string SelectedText { get { return Selected == null ? "" : Selected.Text; } }

		public object SelectedValue { get { return Selected == null ? null : Selected.Value; } }

		/// <summary>
		/// Any int can be stored; one outside Items gives null, so SelectedText reads "" and
		/// SelectedValue null.
		/// </summary>
		SensePanelComboItem.Item Selected { get { return index >= 0 && index < Items.Count ? Items[index] : null; } }

		/// <summary>
		/// Whether the drop-down is showing; it opens below the control, or above where the form
		/// has no room below.
		/// </summary>
		public bool DroppedDown
		{
			get { return list != null && list.Visible; }
			set
			{
				Form form = FindForm();
				// Opening needs a form and at least one item; otherwise, or for false, an existing
				// list is only hidden.
				if (value && form != null && Items.Count > 0)
				{
					if (list == null)
					{
						list = new ListBox { DrawMode = DrawMode.OwnerDrawFixed, BorderStyle = BorderStyle.FixedSingle, IntegralHeight = false };
						list.DrawItem += DrawRow;
						list.Click += (s, e) => { SelectedIndex = list.SelectedIndex; DroppedDown = false; };
					}
					list.ItemHeight = Height;
					list.Items.Clear();
					list.Items.AddRange(Items.ToArray());
					// Math.Min caps an index left stale after Items shrank; -1 stays -1 and
					// selects no row.
					list.SelectedIndex = Math.Min(index, Items.Count - 1);
					// Rows match the control's height, and 2 pixels are added for the border: with
					// Height 30, six items and MaxDropdowns 4, h = 122.
					int h = Height * Math.Min(Items.Count, MaxDropdowns) + 2;
					Point p = form.PointToClient(PointToScreen(new Point(0, Height)));
					// The list is moved up by the control's height plus its own, so its bottom
					// meets the control's top. For example, a control at form y 250 gives p.Y 280;
					// with h 122 and a form 320 pixels tall, p.Y becomes 128 and the list spans
					// 128 to 250.
					if (p.Y + h > form.ClientSize.Height)
						p.Y -= Height + h;
					list.Bounds = new Rectangle(p.X, p.Y, Width, h);
					list.Parent = form;
					list.BringToFront();
					list.Show();
				}
				else if (list != null)
					list.Hide();
				// DroppedDown is passed to the text drawing, so the control repaints in both
				// cases.
				Invalidate();
			}
		}

		void DrawRow(object sender, DrawItemEventArgs e)
		{
			if (e.Index < 0)
				return;
			Color fill = (e.State & DrawItemState.Selected) != 0 ? SenseHelper.Pressed : SenseHelper.Back;
			SenseHelper.Box(e.Graphics, e.Bounds, fill, fill);
			Sense.SenseFont.DrawComboControlDropdownText(e.Graphics, ((SensePanelComboItem.Item)list.Items[e.Index]).Text,
				new Rectangle(e.Bounds.X + 4, e.Bounds.Y, e.Bounds.Width - 4, e.Bounds.Height), false);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Sense.SenseImage.DrawDropdownControlImage(e.Graphics, ClientRectangle);
			// The text stops a square of the control's height short of the right edge.
			Sense.SenseFont.DrawComboControlText(e.Graphics, SelectedText,
				new Rectangle(4, 0, Width - Height - 4, Height), Focused, DroppedDown);
			base.OnPaint(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (ClientRectangle.Contains(e.Location))
				DroppedDown = !DroppedDown;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && list != null)
				list.Dispose();
			base.Dispose(disposing);
		}
	}
}
