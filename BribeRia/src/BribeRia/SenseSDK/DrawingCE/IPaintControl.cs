using System.Windows.Forms;

namespace BribeRia.SenseSDK.DrawingCE
{
	/// <summary>
	///  Inteact the underlying render window for the Window.
	/// </summary>
	public interface IPaintControl
	{
		/// <summary>
		/// Request WM_PAINT to draw WindowText
		/// </summary>
		/// <param name="e">PaintEventArgs for paint</param>
		void InvokePaint(PaintEventArgs e);
		/// <summary>
		/// Request WM_PAINT to erase the background
		/// </summary>
		/// <param name="e">PaintEventArgs for paint</param>
		void InvokePaintBackground(PaintEventArgs e);
	}
}
