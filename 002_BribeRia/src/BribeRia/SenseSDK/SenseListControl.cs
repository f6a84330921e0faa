using System;
using System.Drawing;
using System.Windows.Forms;

namespace BribeRia.SenseSDK
{
	/// <summary>
	/// A finger-scrolled list of panel items. (Skeleton: the members are filled by the list issue.)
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
		/// What the list calls on each item it holds.
		/// </summary>
		public interface ISenseListItem
		{
			Rectangle ClientRectangle { get; set; }
		}
	}
}
