// Stand-in for the Windows CE soft keyboard (namespace Microsoft.WindowsCE.Forms): only the
// members the programs call. No keyboard is drawn; VisibleDesktop is the screen's working area,
// less the keyboard's height at the bottom while the keyboard is enabled.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.WindowsCE.Forms
{
    public enum InputMode
    {
        Numeric
    }

    public class InputPanel : Component
    {
        /// <summary>Height in pixels the keyboard takes at the bottom of the screen.</summary>
        const int KeyboardHeight = 80;

        bool enabled;

        public event EventHandler EnabledChanged;

        public InputPanel(IContainer container)
        {
            if (container != null) container.Add(this);
        }

        public bool Enabled
        {
            get { return enabled; }
            set
            {
                if (enabled == value) return;
                enabled = value;
                EnabledChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public Rectangle VisibleDesktop
        {
            get
            {
                Rectangle area = Screen.PrimaryScreen.WorkingArea;
                if (enabled) area.Height -= KeyboardHeight;
                return area;
            }
        }
    }

    public static class InputModeEditor
    {
        /// <summary>No keyboard takes an input mode here: the call is accepted and changes nothing.</summary>
        public static void SetInputMode(Control control, InputMode mode)
        {
        }
    }
}
