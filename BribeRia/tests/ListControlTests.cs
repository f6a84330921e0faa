/*
 * Drives SenseListControl through a subclass that exposes its protected mouse and paint handlers,
 * and checks how items are stacked, scrolled, focused, dragged and painted. TestList is 240x200
 * and adds its items in order. Tap presses and releases at the middle of an item's current
 * rectangle, so it follows scrolling. The expected positions imply rows of 22 for a divider and 40
 * for a panel item, with a textbox item's TextBox 22 pixels below its item's top.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using BribeRia.SenseSDK;
using Xunit;
using static BribeRia.SenseSDK.SenseListControl;

/// <summary>
/// A list the tests drive as a finger and the screen would: taps, drags and paints.
/// </summary>
internal class TestList : SenseListControl
{
	public TestList(params ISenseListItem[] items)
	{
		Size = new Size(240, 200);
		foreach (var item in items)
			AddItem(item);
	}

	public void Down(int x, int y) => OnMouseDown(Args(x, y));
	public void MoveTo(int x, int y) => OnMouseMove(Args(x, y));
	public void Up(int x, int y) => OnMouseUp(Args(x, y));

	/// <summary>
	/// Taps the item at x (the same in list and item coordinates) halfway down its row.
	/// </summary>
	public void Tap(ISenseListItem item, int x = 20)
	{
		// ClientRectangle.Y already includes the scroll offset, so a tap after ScrollList still
		// hits the item.
		int y = item.ClientRectangle.Y + item.Height / 2;
		Down(x, y);
		Up(x, y);
	}

	public Bitmap Shot()
	{
		var bitmap = new Bitmap(Width, Height);
		using (var g = Graphics.FromImage(bitmap))
			OnPaint(new PaintEventArgs(g, ClientRectangle));
		return bitmap;
	}

	static MouseEventArgs Args(int x, int y) => new MouseEventArgs(MouseButtons.Left, 1, x, y, 0);
}

public class ListControlTests
{
	static SensePanelItem Row(string text) => new SensePanelItem { PrimaryText = text };

	[Fact]
	public void Items_stack_one_under_the_other_and_Clear_empties_the_list()
	{
		var divider = new SensePanelDividerItem { Text = "Raw" };
		var rows = Enumerable.Range(0, 3).Select(i => Row("row" + i)).ToArray();
		var list = new TestList(divider, rows[0], rows[1]);
		// The divider spans 0 to 22, and each following row of 40 starts where the last ended: 0,
		// 22, 62.
		Assert.Equal(new[] { 0, 22, 62 }, new ISenseListItem[] { divider, rows[0], rows[1] }.Select(i => i.ClientRectangle.Y));
		Assert.Equal(240, rows[1].ClientRectangle.Width);
		Assert.Equal(3, list.Count);

		list.Tap(rows[0]);
		list.ScrollList(-50);
		// Clearing after a tap and a scroll must drop the focus and the offset, so an item added
		// afterwards starts at 0.
		list.Clear();
		Assert.Equal(0, list.Count);
		Assert.Null(list.FocusedItem);
		list.AddItem(rows[2]);
		Assert.Equal(0, rows[2].ClientRectangle.Y);
	}

	[Fact]
	public void A_tap_focuses_the_item_and_ScrollList_moves_its_rectangle()
	{
		var rows = Enumerable.Range(0, 8).Select(i => Row("row" + i)).ToArray();
		var list = new TestList(rows);
		list.Tap(rows[3]);
		Assert.Same(rows[3], list.FocusedItem);

		list.ScrollList(-100);
		// Row 3 starts at 120, so scrolling by -100 puts it at 20; row 2, now at -20, is the first
		// row still showing, hence TopIndex 2.
		Assert.Equal(20, rows[3].ClientRectangle.Y);
		Assert.Equal(2, list.TopIndex);
		list.ScrollList(100);
		Assert.Equal(120, rows[3].ClientRectangle.Y);
		list.TopIndex = 5;
		// Setting TopIndex scrolls that row to the top edge.
		Assert.Equal(0, rows[5].ClientRectangle.Y);
	}

	[Fact]
	public void A_drag_scrolls_within_the_content_and_taps_nothing()
	{
		var onOff = new SensePanelOnOffItem();
		var rows = Enumerable.Range(0, 9).Select(i => Row("row" + i));
		var list = new TestList(rows.Prepend<ISenseListItem>(onOff).ToArray()) { IsSecondaryScrollType = true };
		list.Down(20, 20);
		// A drag from y 20 to -80 scrolls by the full 100 pixels. Ten rows of 40 make 400 pixels
		// in a 200-high list, so dragging far up stops at -200 and dragging far down stops at 0.
		list.MoveTo(20, -80);
		Assert.Equal(-100, onOff.ClientRectangle.Y);
		list.MoveTo(20, -500);
		list.Up(20, -500);
		Assert.Equal(200 - 400, onOff.ClientRectangle.Y);
		// A drag is not a tap, so the on-off item stays Off and no item gains focus.
		Assert.Equal(SensePanelOnOffItem.ItemStatus.Off, onOff.Status);
		Assert.Null(list.FocusedItem);

		list.Down(20, 10);
		list.MoveTo(20, 900);
		list.Up(20, 900);
		Assert.Equal(0, onOff.ClientRectangle.Y);
	}

	[Fact]
	public void Paint_draws_texts_the_focused_item_and_the_scroll_indicator_when_asked()
	{
		var rows = Enumerable.Range(0, 6).Select(i => Row("row" + i)).ToList();
		var list = new TestList(new[] { new SensePanelDividerItem { Text = "Raw" } }.Concat<ISenseListItem>(rows).ToArray());
		list.Tap(rows[1]);
		using (var shot = list.Shot())
		{
			// (200, 5) lies on the grey divider, (200, 70) on the focused rows[1], which spans 62
			// to 102, and column 237 stays white until ShowScrollIndicator is set.
			Assert.Equal(Color.Gray.ToArgb(), shot.GetPixel(200, 5).ToArgb());
			Assert.Equal(Color.FromArgb(200, 220, 250).ToArgb(), shot.GetPixel(200, 70).ToArgb());
			Assert.Equal(Color.White.ToArgb(), shot.GetPixel(237, 40).ToArgb());
			// Row 0 spans 22 to 62; y 42 passes through its text, which must leave a dark pixel in
			// columns 6 to 65.
			Assert.Contains(Enumerable.Range(6, 60), x => shot.GetPixel(x, 42).GetBrightness() < 0.5f);
		}
		list.ShowScrollIndicator = true;
		using (var shot = list.Shot())
			Assert.NotEqual(Color.White.ToArgb(), shot.GetPixel(237, 40).ToArgb());
	}

	[Fact]
	public void A_text_box_over_its_item_makes_it_FocusedItem_before_GotFocus()
	{
		var row = Row("row");
		var text = new SensePanelTextboxItem { LabelText = "Currency", Text = "$" };
		var list = new TestList(row);
		using (var form = new Form())
		{
			form.Controls.Add(list);
			form.Show();
			// Added after the form is shown, the item's TextBox joins the list's controls; the row
			// above is 40 high, so the box's top is 40 + 22.
			list.AddItem(text);
			Assert.Same(list, text.Textbox.Parent);
			Assert.Equal(40 + 22, text.Textbox.Top);
			list.ScrollList(-30);
			// Scrolling moves the TextBox along with its item.
			Assert.Equal(40 + 22 - 30, text.Textbox.Top);

			ISenseListItem focusedOnGotFocus = null;
			int lost = 0;
			text.GotFocus += (s, e) => focusedOnGotFocus = list.FocusedItem;
			text.LostFocus += (s, e) => lost++;
			text.Textbox.Focus();
			// DoEvents lets the focus messages be processed so that the GotFocus and LostFocus
			// handlers run.
			Application.DoEvents();
			// GotFocus must already find the item as FocusedItem.
			Assert.Same(text, focusedOnGotFocus);

			list.Tap(row);
			Application.DoEvents();
			Assert.Equal(1, lost);
			Assert.Same(row, list.FocusedItem);

			list.Clear();
			// Clear must also take the TextBox off the list.
			Assert.Empty(list.Controls);
		}
	}
}
