using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Drawing;
using static BribeRia.SenseSDK.SenseListControl;

namespace BribeRia.SenseSDK
{
    /// <summary>
    /// This class does not derive from Control, so its On... methods are plain public calls that
    /// the owner makes with item-relative coordinates. They are not overrides, and no window
    /// message reaches them by itself.
    /// </summary>
    public class SensePanelRadioItem
    {
        /// <summary>
        /// The clicked item arrives as object, so handlers must cast it back to
        /// SensePanelRadioItem.
        /// </summary>
        public delegate void ClickEventHandler(object item);
        public event ClickEventHandler OnClick;
        
        public void Dispose()
        {
        }

        void setThumbnail(Image Value)
        {
        }

        void setIThumbnail(IImage Value)
        {
        }

        void setButtonAnimation(bool value)
        {
        }

        /// <summary>
        /// These properties have setters only, so no value can be read back through this surface.
        /// Thumbnail, IThumbnail and ButtonAnimation route through the private set methods above.
        /// </summary>
        public bool ButtonAnimation { set => setButtonAnimation(value); }
        public List<ISenseListItem> Children { set { } }
        public Rectangle ClientRectangle { set { } }
        public bool Enabled { set { } }
        public string GroupName { set { } }
        public int Height { set { } }
        public int Index { set { } }
        public IImage IThumbnail { set => setIThumbnail(value); }
        public bool ProcessEntireButton { set { } }
        public string PrimaryText { set { } }
        public string SecondaryText { set { } }
        public bool ShowSeparator { set { } }
        /// <summary>
        /// Status uses type ItemStatus, the same type that StatusEventHandler passes to its subscribers.
        /// </summary>
        public ItemStatus Status { set { } }
        public object Tag { set { } }
        public Image Thumbnail { set => setThumbnail(value); }
        public int Width { set { } }

        public void OnHandleCreated()
        {
        }

        public void OnHandleDisposed()
        {
        }

        public void OnGotFocus(int x, int y)
        {
        }

        public void OnLostFocus(int x, int y)
        {
        }

        /// <summary>
        /// RequireFullPaint is passed by ref so the item can tell the caller that a full repaint is
        /// needed rather than a partial one.
        /// </summary>
        public void OnMouseDown(int x, int y, ref bool RequireFullPaint)
        {
        }

        public void OnMouseUp(int x, int y)
        {
        }

        public void OnMouseMove(int x, int y)
        {
        }

        public void OnRender(Graphics g)
        {
        }

        public void OnResize()
        {
        }

        /// <summary>
        /// Whether the item is the checked one of its group.
        /// </summary>
        public enum ItemStatus
        {
            CheckedOn,
            UncheckedOff
        }

        /// <summary>
        /// The handler receives the item as object together with its new ItemStatus status.
        /// </summary>
        public delegate void StatusEventHandler(object item, ItemStatus status);
        public event StatusEventHandler OnStatusChanged;

        public event RequestActionHandler RequestAction;

        public event RequestParentHandler RequestParent;
    }
}
