/*
 * Builds one demo form with a header docked at the top, a list holding one panel item of each
 * kind, and a switch and numeric picker under the list. Every change handler goes through one
 * lambda that rewrites the header text, so the header shows only the last reported change.
 * Application.Run blocks until the form closes.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using BribeRia.SenseSDK;

/// <summary>
/// The library's example: a list with one panel item of each kind, an on-off switch and a numeric
/// picker under it; the header says what the last tap changed.
/// </summary>
static class Program
{
	[STAThread]
	static void Main()
	{
		var form = new ITranslucentForm { Text = "SenseSDK example", ClientSize = new Size(240, 320) };
		var header = new SenseHeaderControl { Text = "SenseSDK example", Dock = DockStyle.Top, Height = 25 };
		var list = new SenseListControl { Bounds = new Rectangle(0, 25, 240, 245), ShowScrollIndicator = true };
		// Concatenation calls ToString on the value, so a checkbox tap shows e.g. "Checkbox item:
		// CheckedOn" and a step to 4 shows "Numeric item: 4".
		Action<string, object> say = (what, value) => header.Text = what + ": " + value;

		var item = new SensePanelItem { PrimaryText = "Panel item", SecondaryText = "Tap to say so" };
		item.OnClick += s => say("Panel item", "tapped");
		var combo = new SensePanelComboItem { LabelText = "Combo item (tap for the next)" };
		foreach (var colour in new[] { "Red", "Green", "Blue" })
			combo.Items.Add(new SensePanelComboItem.Item(colour, colour));
		// The setter looks the text up in Items, so it must follow the loop that fills them; run
		// earlier it finds nothing and stores -1.
		combo.SelectedText = "Red";
		var onOffItem = new SensePanelOnOffItem { PrimaryText = "On-off item" };
		onOffItem.OnStatusChanged += (s, status) => say("On-off item", status);
		// Maximum is set before Value so that 3 is clamped to 0..10. The handler is attached
		// afterwards, so this first value never reaches the header.
		var numericItem = new SensePanelNumericItem { PrimaryText = "Numeric item", Maximum = 10, Value = 3 };
		numericItem.OnValueChanged += (s, value) => say("Numeric item", value);
		var check = new SensePanelCheckboxItem { PrimaryText = "Checkbox item" };
		check.OnStatusChanged += (s, status) => say("Checkbox item", status);

		// Items are laid out in the order they are added, each under the last.
		list.AddItem(new SensePanelDividerItem { Text = "Divider item" });
		list.AddItem(item);
		list.AddItem(new SensePanelTrackbarItem { Text = "Trackbar item", Value = 60 });
		list.AddItem(combo);
		list.AddItem(new SensePanelTextboxItem { LabelText = "Textbox item", Text = "Edit me" });
		list.AddItem(onOffItem);
		list.AddItem(numericItem);
		foreach (var name in new[] { "Radio item A", "Radio item B" })
		{
			var radio = new SensePanelRadioItem { PrimaryText = name, GroupName = "radio" };
			// Each iteration captures its own name, so each radio reports its own label.
			radio.OnStatusChanged += (s, status) => say(name, status);
			list.AddItem(radio);
		}
		list.AddItem(check);

		var onOff = new SenseOnOffControl { Bounds = new Rectangle(10, 279, 60, 32) };
		onOff.OnStatusChanged += (s, status) => say("On-off control", status);
		var numeric = new SenseNumericControl { Bounds = new Rectangle(186, 273, 44, 44), Maximum = 9, Value = 5 };
		numeric.OnValueChanged += (s, value) => say("Numeric control", value);
		// The list spans y 25 to 270, just under the 25-pixel header, which leaves the bottom 50
		// pixels of the 320 for the two controls.
		form.Controls.AddRange(new Control[] { list, header, onOff, numeric });
		Application.Run(form);
	}
}
