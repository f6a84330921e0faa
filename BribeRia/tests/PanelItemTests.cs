/*
 * Puts each panel item kind in a TestList, taps it at chosen x positions, and checks the resulting
 * status changes, values, selections and drawn pixels. Minus, Middle and Plus are x positions in
 * the numeric item's minus, value and plus sections, and each tap lands halfway down the item's
 * row.
 */
using System.Collections.Generic;
using System.Drawing;
using BribeRia.SenseSDK;
using Xunit;
using Check = BribeRia.SenseSDK.SensePanelCheckboxItem;
using Combo = BribeRia.SenseSDK.SensePanelComboItem;
using OnOff = BribeRia.SenseSDK.SensePanelOnOffItem;
using Radio = BribeRia.SenseSDK.SensePanelRadioItem;

/// <summary>
/// Each item kind driven through a 240-pixel-wide list, as YAGPS uses them.
/// </summary>
public class PanelItemTests
{
	// The numeric item's minus, value and plus thirds end 6 pixels from the right edge.
	const int Minus = 240 - 6 - 96 + 16, Middle = 240 - 6 - 48, Plus = 240 - 6 - 16;

	[Fact]
	public void A_panel_item_raises_OnClick_with_itself()
	{
		var item = new SensePanelItem { PrimaryText = "KML Folder" };
		object sender = null;
		item.OnClick += s => sender = s;
		new TestList(item).Tap(item);
		Assert.Same(item, sender);
	}

	[Fact]
	public void A_numeric_item_steps_on_minus_and_plus_and_stops_at_its_bounds()
	{
		var item = new SensePanelNumericItem { PrimaryText = "Line Width", Minimum = 1, Maximum = 2, Value = 1 };
		var raised = new List<int>();
		item.OnValueChanged += (s, v) => raised.Add(v);
		var list = new TestList(item);
		// Traced: Plus goes 1 to 2, Plus at Maximum does nothing, Middle does nothing, Minus goes
		// 2 to 1, and Minus at Minimum does nothing, giving {2, 1}.
		foreach (int x in new[] { Plus, Plus, Middle, Minus, Minus })
			list.Tap(item, x);
		Assert.Equal(new[] { 2, 1 }, raised);
		Assert.Equal(1, item.Value);
	}

	[Fact]
	public void Numeric_bounds_keep_Value_inside_whatever_the_order_they_are_set()
	{
		var item = new SensePanelNumericItem { Value = 50 };
		item.Maximum = 1000;
		// Bounds set after Value leave 50 alone because it lies inside them; the Value of 1 set
		// next is raised to the new Minimum of 10.
		item.Minimum = 10;
		Assert.Equal(50, item.Value);
		item.Value = 1;
		Assert.Equal(10, item.Value);
		item.Value = 900;
		int raised = 0;
		item.OnValueChanged += (s, v) => raised = v;
		// Lowering Maximum below the Value of 900 moves Value to 20 and raises OnValueChanged with
		// that value.
		item.Maximum = 20;
		Assert.Equal(20, raised);
	}

	[Fact]
	public void On_off_and_checkbox_items_toggle_on_a_tap()
	{
		var onOff = new OnOff { PrimaryText = "Enable Speed Limit Alerts", ButtonAnimation = true };
		var check = new Check { PrimaryText = "Check" };
		var raised = new List<object>();
		onOff.OnStatusChanged += (s, status) => raised.Add(status);
		check.OnStatusChanged += (s, status) => raised.Add(status);
		var list = new TestList(onOff, check);
		// Two taps on each item turn it on and then off again, giving four events in tap order.
		foreach (var item in new SensePanelItem[] { onOff, onOff, check, check })
			list.Tap(item);
		Assert.Equal(new object[] { OnOff.ItemStatus.On, OnOff.ItemStatus.Off, Check.ItemStatus.CheckedOn, Check.ItemStatus.UncheckedOff }, raised);
	}

	[Fact]
	public void Disabled_items_ignore_taps()
	{
		// A disabled item must change neither its status nor its value when tapped.
		var onOff = new OnOff { Enabled = false };
		var numeric = new SensePanelNumericItem { Value = 3, Enabled = false };
		var list = new TestList(onOff, numeric);
		list.Tap(onOff);
		list.Tap(numeric, Plus);
		Assert.Equal(OnOff.ItemStatus.Off, onOff.Status);
		Assert.Equal(3, numeric.Value);
	}

	[Fact]
	public void A_combo_item_selects_by_value_or_text_and_a_tap_picks_the_next()
	{
		var item = new Combo { LabelText = "Line Color" };
		item.Items.AddRange(new List<Combo.Item> { new Combo.Item("Red", "r"), new Combo.Item("Pink", "p"), new Combo.Item { Text = "Blue" } });
		item.SelectedValue = "p";
		Assert.Equal("Pink", item.SelectedText);
		item.SelectedText = "Red";
		Assert.Equal("r", item.SelectedValue);

		var list = new TestList(item);
		// The selection starts at Red; each tap moves to the next entry and wraps around, giving
		// Pink, then Blue, then Red again.
		list.Tap(item);
		list.Tap(item);
		Assert.Equal("Blue", item.SelectedText);
		list.Tap(item);
		Assert.Equal("Red", item.SelectedText);
		// A value that matches no entry leaves nothing selected, so SelectedText is null.
		item.SelectedValue = "none";
		Assert.Null(item.SelectedText);
	}

	[Fact]
	public void Radio_items_of_one_group_uncheck_each_other()
	{
		var a = new Radio { PrimaryText = "a", GroupName = "g", Status = Radio.ItemStatus.CheckedOn };
		var b = new Radio { PrimaryText = "b", GroupName = "g", ProcessEntireButton = false };
		var other = new Radio { PrimaryText = "c", GroupName = "h", Status = Radio.ItemStatus.CheckedOn };
		var raised = new List<object>();
		a.OnStatusChanged += (s, status) => raised.Add(s);
		var list = new TestList(a, b, other);

		// b has ProcessEntireButton set to false, so a tap at x 20 on its text leaves it
		// unchecked, while a tap at Plus, near the right edge, checks it.
		list.Tap(b);
		Assert.Equal(Radio.ItemStatus.UncheckedOff, b.Status);
		list.Tap(b, Plus);
		// Checking b unchecks a in the same group "g", while other, in group "h", stays checked.
		Assert.Equal(new[] { Radio.ItemStatus.UncheckedOff, Radio.ItemStatus.CheckedOn, Radio.ItemStatus.CheckedOn },
			new[] { a.Status, b.Status, other.Status });
		// a raised exactly one event, when it was unchecked.
		Assert.Equal(new object[] { a }, raised);
	}

	[Fact]
	public void A_trackbar_item_draws_Value_as_a_bar()
	{
		var item = new SensePanelTrackbarItem { Text = "Accuracy", Value = 50 };
		using (var shot = new TestList(item).Shot())
		{
			// The bar runs from x 6 and is 228 wide; at Value 50 the fill is (228 - 2) * 50 / 100
			// = 113 pixels from x 7, so x 60 is filled and x 180 is not.
			Assert.Equal(Color.SteelBlue.ToArgb(), shot.GetPixel(60, 30).ToArgb());
			Assert.Equal(Color.Gainsboro.ToArgb(), shot.GetPixel(180, 30).ToArgb());
		}
	}
}
